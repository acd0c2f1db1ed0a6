Imports System.Drawing
Imports System.Text.RegularExpressions

''' <summary>
''' Numeric modes filter keys as they are typed and re-filter the whole text on every change, so
''' pasted or assigned text is cleaned too. Normal and Email modes filter nothing, and Email is only
''' checked on Validating.
''' </summary>
Public Class ClsTextboxNumeric
    Inherits TextBox

    ' Enum para los distintos modos de validación
    Public Enum ValidationMode
        Normal
        NumerosEnteros
        NumerosDecimales
        NumerosDeciNeg
        Email
    End Enum

    Private _validationType As ValidationMode = ValidationMode.Normal

    ' Propiedad para cambiar el modo de validación
    Public Property ValidationType As ValidationMode
        Get
            Return _validationType
        End Get
        Set(value As ValidationMode)
            _validationType = value
        End Set
    End Property

    ' Prevenir la entrada de caracteres no válidos
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        Select Case _validationType
            Case ValidationMode.NumerosEnteros
                ' Solo permite números enteros
                If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                    e.Handled = True
                End If
            Case ValidationMode.NumerosDecimales
                ' Convierte punto a coma y solo permite dígitos, una coma y no permite negativos
                If e.KeyChar = "." Then
                    ' The period is rewritten as a comma because the comma is the only separator
                    ' the filters keep. A period would be stripped in OnTextChanged.
                    e.KeyChar = ","c
                End If

                ' Permitir números, coma y teclas de control (borrar, copiar, pegar...)
                If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> ","c Then
                    e.Handled = True
                End If

                ' No permitir ingresar más de una coma o que el primer carácter sea una coma
                If e.KeyChar = ","c Then
                    ' This checks the whole text, not the caret position. A comma is refused while
                    ' one exists anywhere or while the box is empty.
                    If Me.Text.Contains(",") OrElse Me.Text.Length = 0 Then
                        e.Handled = True
                    End If
                End If
            Case ValidationMode.NumerosDeciNeg
                ' Convierte punto a coma y permite dígitos, una coma y un número negativo solo al inicio
                If e.KeyChar = "." Then
                    e.KeyChar = ","c
                End If

                ' Permitir números, coma, teclas de control, y el signo menos solo al inicio
                If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> ","c AndAlso e.KeyChar <> "-"c Then
                    e.Handled = True
                End If

                ' No permitir ingresar más de una coma o que el primer carácter sea una coma
                If e.KeyChar = ","c Then
                    ' A comma is also refused right after a lone minus, so "-," cannot be typed.
                    If Me.Text.Contains(",") OrElse Me.Text.Length = 0 OrElse Me.Text = "-" Then
                        e.Handled = True
                    End If
                End If

                ' No permitir el signo negativo (-) si no está al inicio
                If e.KeyChar = "-"c AndAlso Me.SelectionStart > 0 Then
                    e.Handled = True
                End If
        End Select

        ' This runs after filtering, so KeyPress subscribers see the rewritten character and the
        ' Handled flag.
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        If Not String.IsNullOrEmpty(Me.Text) Then
            Dim filteredText As String = Me.Text

            Select Case _validationType
                Case ValidationMode.NumerosEnteros
                    filteredText = New String(filteredText.Where(Function(c) Char.IsDigit(c)).ToArray())
                Case ValidationMode.NumerosDecimales
                    filteredText = FiltrarDecimales(filteredText)
                Case ValidationMode.NumerosDeciNeg
                    filteredText = FiltrarDecimalesConNegativo(filteredText)
            End Select

            If Me.Text <> filteredText Then
                ' Assigning Text re-enters this method. The filtered text comes back unchanged,
                ' which ends the recursion, and subscribers receive TextChanged for both passes.
                Me.Text = filteredText
                ' Replacing the text resets the caret, so it is moved to the end.
                Me.SelectionStart = Me.Text.Length
            End If
        End If

        MyBase.OnTextChanged(e)
    End Sub

    ' Función para permitir solo números decimales
    Private Function FiltrarDecimales(input As String) As String
        Dim filtered As String = New String(input.Where(Function(c) Char.IsDigit(c) OrElse c = ","c).ToArray())

        ' Only the first two comma segments survive: "12,3,45" becomes "12,3".
        Dim parts As String() = filtered.Split(","c)
        If parts.Length > 2 OrElse filtered.StartsWith(",") Then
            filtered = parts(0)
            If parts.Length > 1 Then
                filtered &= "," & parts(1)
            End If
        End If

        Return filtered
    End Function

    ' Función para permitir números decimales con símbolo negativo solo al inicio
    Private Function FiltrarDecimalesConNegativo(input As String) As String
        Dim filtered As String = New String(input.Where(Function(c) Char.IsDigit(c) OrElse c = ","c OrElse c = "-"c).ToArray())

        Dim parts As String() = filtered.Split(","c)
        If parts.Length > 2 OrElse filtered.StartsWith(",") Then
            filtered = parts(0)
            If parts.Length > 1 Then
                filtered &= "," & parts(1)
            End If
        End If

        ' Asegurarse que el signo negativo solo esté al inicio
        If filtered.Contains("-") AndAlso filtered.LastIndexOf("-") > 0 Then
            filtered = "-" & filtered.Replace("-", "")
        End If

        Return filtered
    End Function

    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        ' The base runs first, so a Cancel set by a Validating handler is never cleared here.
        MyBase.OnValidating(e)

        Select Case _validationType
            Case ValidationMode.NumerosEnteros, ValidationMode.NumerosDecimales, ValidationMode.NumerosDeciNeg
                If Not String.IsNullOrEmpty(Me.Text) AndAlso Not IsNumeric(Me.Text) Then
                    ' Cancel keeps focus in the box until the value is corrected. Empty text
                    ' always passes.
                    e.Cancel = True
                    Me.BackColor = Color.LightCoral
                Else
                    ' White replaces whatever BackColor was set before.
                    Me.BackColor = Color.White
                End If
            Case ValidationMode.Email
                If Not String.IsNullOrEmpty(Me.Text) AndAlso Not IsEmail(Me.Text) Then
                    e.Cancel = True
                    Me.BackColor = Color.LightCoral
                Else
                    Me.BackColor = Color.White
                End If
        End Select
    End Sub

    ' Función para verificar si el texto ingresado es un email válido
    Private Function IsEmail(input As String) As Boolean
        Dim emailRegex As New Regex("^[^@\s]+@[^@\s]+\.[^@\s]+$")
        Return emailRegex.IsMatch(input)
    End Function

End Class
