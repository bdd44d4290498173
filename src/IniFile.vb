Imports System.IO

''' <summary>
''' Fichero de configuración INI: secciones [Seccion] con líneas Clave=Valor, leído y escrito
''' como texto.
''' </summary>
Public Class IniFile
    Private ReadOnly Fichero As String

    Public Sub New(ByVal INIPath As String)
        Fichero = INIPath
    End Sub

    ''' <summary>
    ''' Devuelve el texto guardado, o "" si falta el fichero, la sección o la clave.
    ''' </summary>
    Public Function ReadValue(ByVal Section As String, ByVal Key As String) As String
        If Not File.Exists(Fichero) Then Return ""
        Dim lineas As String() = File.ReadAllLines(Fichero)
        Dim i As Integer = BuscaClave(lineas, Section, Key, Nothing)
        If i < 0 Then Return ""
        Return lineas(i).Substring(lineas(i).IndexOf("="c) + 1).Trim()
    End Function

    ''' <summary>
    ''' Crea el fichero, la sección o la clave si faltan; si no, sustituye el valor.
    ''' </summary>
    Public Sub WriteValue(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim lineas As New List(Of String)
        If File.Exists(Fichero) Then lineas.AddRange(File.ReadAllLines(Fichero))
        Dim fin As Integer
        Dim i As Integer = BuscaClave(lineas.ToArray(), Section, Key, fin)
        If i >= 0 Then
            lineas(i) = Key & "=" & Value
        ElseIf fin >= 0 Then
            lineas.Insert(fin + 1, Key & "=" & Value)
        Else
            lineas.Add("[" & Section & "]")
            lineas.Add(Key & "=" & Value)
        End If
        File.WriteAllLines(Fichero, lineas)
    End Sub

    ''' <summary>
    ''' Índice de la línea de la clave, o -1 si falta. En fin deja la última línea no vacía de la
    ''' sección, o -1 si falta la sección.
    ''' </summary>
    Private Function BuscaClave(ByVal lineas As String(), ByVal Section As String, ByVal Key As String, ByRef fin As Integer) As Integer
        Dim enSeccion As Boolean = False
        fin = -1
        For i As Integer = 0 To lineas.Length - 1
            Dim linea As String = lineas(i).Trim()
            If linea.StartsWith("[") AndAlso linea.EndsWith("]") Then
                enSeccion = String.Equals(linea.Substring(1, linea.Length - 2).Trim(), Section, StringComparison.OrdinalIgnoreCase)
            ElseIf enSeccion AndAlso linea.Contains("=") AndAlso String.Equals(linea.Substring(0, linea.IndexOf("="c)).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
            If enSeccion And linea.Length > 0 Then fin = i
        Next
        Return -1
    End Function
End Class
