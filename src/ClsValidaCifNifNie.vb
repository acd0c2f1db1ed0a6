Imports System.Text.RegularExpressions
Public Class ClsValidaCifNifNie

    Implements IDisposable

    ''' <summary>
    ''' Returns an empty string when valid, otherwise a message naming the failing kind. Letters
    ''' must be upper case; lower case falls to "Formato inválido". Nothing throws in the Regex
    ''' calls.
    ''' </summary>
    Public Function FuncValidarNIFCIFNIE(identificador As String) As String
        ' DECLARACION DE VARIABLES
        Dim resultadoValidaDocumento As String
        Dim resto As Integer
        Dim numeroIdentificacion As Integer
        Dim letrasIdentificacion As String = "TRWAGMYFPDXBNJZSQVHLCKE"
        Dim sumaPares As Integer
        Dim sumaImpares As Integer
        Dim cifNumero As Integer
        Dim letraFinalCalculada As String
        Dim primerCaracterDni As String = Left(identificador, 1)

        ' NIF letter is the number mod 23 in the table; e.g. 12345678 mod 23 = 14 gives Z.
        If Regex.IsMatch(identificador, "^[0-9]{8}[A-Z]$") Then
            ' NIF : 8 NUMEROS Y 1 LETRA
            ' Sacar numeros
            numeroIdentificacion = Convert.ToInt32(identificador.Substring(0, 8))
            ' Obtener el resto de la división entre 23
            resto = numeroIdentificacion Mod 23
            ' Coger letra calculada
            letraFinalCalculada = letrasIdentificacion.Substring(resto, 1)
            ' Comprobar que letra final calculada se corresponde con ultimo digito identificador
            If identificador.Substring(8, 1) = letraFinalCalculada Then
                resultadoValidaDocumento = ""
            Else

                resultadoValidaDocumento = "NIF inválido"
            End If
        ElseIf Regex.IsMatch(identificador, "^[XYZ][0-9]{7}[A-Z]$") Then
            '   TIE: 1 LETRA (XYZ) 7 NUMRO Y 1 LETRA (A-Z)
            Select Case primerCaracterDni
                Case "X"
                    ' X, Y and Z become a leading 0, 1 or 2 so the NIF table applies; e.g.
                    ' Y1234567 gives 11234567, mod 23 = 10, letter X.
                    numeroIdentificacion = Convert.ToInt32("0" & identificador.Substring(1, 7))
                Case "Y"
                    numeroIdentificacion = Convert.ToInt32("1" & identificador.Substring(1, 7))
                Case "Z"
                    numeroIdentificacion = Convert.ToInt32("2" & identificador.Substring(1, 7))
            End Select

            resto = numeroIdentificacion Mod 23
            letraFinalCalculada = letrasIdentificacion.Substring(resto, 1)
            If identificador.Substring(8, 1) = letraFinalCalculada Then
                resultadoValidaDocumento = ""
            Else
                ' Si la letra calculada no es igual al último dígito, el documento es inválido
                resultadoValidaDocumento = "NIE inválido"
            End If
        ElseIf Regex.IsMatch(identificador, "^[ABCDEFGHJKLMNPQRSUVW][0-9]{7}[0-9A-J]$") Then
            'primer caracter y digitos 2-8: serie numerica; digito 9: Verificador (numero o letra)

            'ALGORTIMO
            '1) Sumar digitos en posiciones pares
            sumaPares = CInt(Val(identificador.Substring(2, 1)) +
                            Val(identificador.Substring(4, 1)) +
                            Val(identificador.Substring(6, 1)))

            '2) Multiplicar digitos en posiciones impares por 2 y sumarlos
            sumaImpares = SumarDigitos(CInt(Val(identificador.Substring(1, 1)) * 2)) +
           SumarDigitos(CInt(Val(identificador.Substring(3, 1)) * 2)) +
           SumarDigitos(CInt(Val(identificador.Substring(5, 1)) * 2)) +
           SumarDigitos(CInt(Val(identificador.Substring(7, 1)) * 2))

            '3) Sumar los resultados parciales
            cifNumero = sumaPares + sumaImpares

            '4) RESTO
            resto = cifNumero Mod 10

            '5) Si el resto es 0, ese es el último dígito de control, en caso contrario se resta a 10
            If (resto = 0) Then
                ' A remainder of 0 keeps the control at 0, so it stays within 0 to 9 and can index
                ' the ten-letter table.
                numeroIdentificacion = 0
            Else
                ' E.g. A5881850: even-position digits 8+1+5 = 14; odd ones doubled and
                ' digit-summed 1+7+7+0 = 15; 29 mod 10 = 9, so control is 1.
                numeroIdentificacion = 10 - resto
            End If

            '6) Evaluación
            ' Caracter del Primer grupo SI, POR ESCRITO
            '  es el numero de control 
            ' sino es la letra calculada en el grupo 2.
            'GRUPO1: ABEH  ; ESCRITO O NUMERO
            'GRUPO2: KPQS; LETRA
            'GRUPO3: Resto; ESCRITO O NUMERO


            If InStr("ABEH", primerCaracterDni) > 0 Then
                ' Grupo 1
                If identificador.Substring(8, 1) = numeroIdentificacion.ToString() Then
                    resultadoValidaDocumento = ""
                Else
                    resultadoValidaDocumento = "CIF inválido"
                End If
            ElseIf InStr("KPQS", primerCaracterDni) > 0 Then
                ' GRUPO 2: KPQS                  
                letraFinalCalculada = "JABCDEFGHI".Substring(numeroIdentificacion, 1)
                ' The table maps control 0 to J, 1 to A and so on up to 9 to I.
                If identificador.Substring(8, 1) = letraFinalCalculada Then
                    resultadoValidaDocumento = ""
                Else
                    resultadoValidaDocumento = "CIF inválido"
                End If
            Else
                ' COMPROBACION CUALQUIER
                letraFinalCalculada = "JABCDEFGHI".Substring(numeroIdentificacion, 1)
                'si está correcto el formato generico
                If (identificador.Substring(8, 1) = numeroIdentificacion.ToString()) OrElse
                    (identificador.Substring(8, 1) = letraFinalCalculada) Then
                    ' Other first letters accept either the digit or its letter form.
                    resultadoValidaDocumento = ""
                Else
                    resultadoValidaDocumento = "CIF inválido"
                End If
            End If
        Else
            resultadoValidaDocumento = "Formato inválido"
        End If
        Return resultadoValidaDocumento

    End Function

    ''' <summary>
    ''' Adds the decimal digits of a doubled digit (0 to 18); e.g. 16 gives 7.
    ''' </summary>
    Private Function SumarDigitos(numero As Integer) As Integer
        Dim suma As Integer = 0
        While numero > 0
            suma += numero Mod 10
            numero \= 10
        End While
        Return suma
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose

    End Sub
End Class
