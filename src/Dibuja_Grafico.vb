' Reads semicolon-delimited rows from a CSV into a bounded list of Reading objects, then plots
' chosen columns on a chart and saves it as a JPEG. Carga adds to the list it is given and trims
' the oldest entries. Dibuja clears the eleven series and adds one point per reading to each
' series flagged in graficas. Reading's value index is the series index, so Carga must fill the
' list before Dibuja draws it.
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.VisualBasic.FileIO
Public Class Dibuja_Grafico

    Public Sub Carga(ByVal CsvName As String, ByVal Readings As List(Of Reading), ByVal Muestras As Integer)

        'Carga los datos del fichero csv en Readings
        Dim vDebugger As Integer = 0
        Dim FieldData As String()

        Dim Read_Data(10) As Single
        Dim Read_Time As String


        ' The CSV stays open for writing meanwhile; Mono's TextFieldParser(path) does not share it.
        Using MyReader As New TextFieldParser(New IO.FileStream(CsvName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))

            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited

            MyReader.Delimiters = New String() {";"}

            'For cada linea
            While Not MyReader.EndOfData
                Try
                    'Mantiene en la lista sólo el rango deseado
                    If Readings.Count > Muestras Then
                        ' The check runs before a row is parsed, so the list settles at Muestras +
                        ' 1 items: with Muestras 3, a count of 4 drops to 3 and the new row makes
                        ' it 4 again. A row that is then skipped still costs one old reading.
                        Readings.RemoveAt(0)
                    End If

                    FieldData = MyReader.ReadFields()
                    Read_Time = FieldData(1)
                    Try
                        ' Field 0 is not read and field 1 is the time; field n goes into
                        ' Read_Data(n - 2), in the order of the Reading constructor.
                        Read_Data(0) = CSng(FieldData(2))
                        Read_Data(1) = CSng(FieldData(3))
                        Read_Data(2) = CSng(FieldData(4))
                        Read_Data(3) = CSng(FieldData(5))
                        Read_Data(4) = CSng(FieldData(6))
                        Read_Data(5) = CSng(FieldData(7))
                        Read_Data(6) = CSng(FieldData(8))
                        ' Field 8 (Luz) is capped at 100.
                        If Read_Data(6) > 100 Then
                            Read_Data(6) = 100
                        End If
                        Read_Data(7) = CSng(FieldData(9))
                        Read_Data(8) = CSng(FieldData(10))
                        Read_Data(9) = CSng(FieldData(11))
                        Read_Data(10) = CSng(FieldData(12))


                        ' Fields 11 and 12 are scaled by 100 before they become the Rele and Prog
                        ' values.
                        Readings.Add(New Reading(Read_Time, Read_Data(0), Read_Data(1), Read_Data(2), Read_Data(3), Read_Data(4), Read_Data(5), Read_Data(6), Read_Data(7), Read_Data(8), Read_Data(9) * 100, Read_Data(10) * 100))

                    Catch ex As InvalidCastException
                        ' With vDebugger at 0, a value that CSng cannot convert skips the row
                        ' silently.
                        If vDebugger Then MsgBox("Item " & FieldData(2) & " is invalid.  Skipping")

                    End Try

                Catch ex As MalformedLineException
                    If vDebugger Then MsgBox("Line " & ex.Message & " is invalid.  Skipping")
                Catch ex As IndexOutOfRangeException
                    ' A line with fewer than 13 fields, such as a last line cut short.
                End Try

            End While
        End Using

    End Sub

    Public Sub Dibuja(ByVal Readings As List(Of Reading), ByVal Muestras As Integer, ByVal ImgName As String, ByVal graficas() As Boolean)
        Dim Count_Arr As Integer = 0
        Dim ndatos As Integer = 0
        Dim contador As Integer = 0

        For i = 0 To 10
            ' All eleven series are cleared, even unselected ones, so no points from an earlier
            ' call reach the image.
            Grafica.Series(i).Points.Clear()
        Next

        For Each read In Readings
            ' Since ndatos stays 0, this passes for every reading when Muestras is positive, and
            ' the bound on points comes from the list's trimming in Carga.
            If contador > ndatos - Muestras Then
                For j = 0 To 10
                    If graficas(j) Then
                        Grafica.Series(j).Points.AddY(read.Read_data(j))
                        ' Count_Arr is the index of the point just added, because each selected
                        ' series gets exactly one point per kept reading.
                        Grafica.Series(j).Points.Item(Count_Arr).AxisLabel = read.Read_Time
                    End If
                Next
                Count_Arr = Count_Arr + 1
            End If
            contador = contador + 1
        Next

        Grafica.SaveImage(ImgName, System.Drawing.Imaging.ImageFormat.Jpeg)
    End Sub

End Class

Public Class Reading
    Public Read_Time As String
    ''' <summary>
    ''' Eleven values, indexed 0 to 10, in the order of the constructor below.
    ''' </summary>
    Public Read_data(10) As Single

    Public Sub New(ByVal T As String, ByVal Cielo As Single, ByVal TAmbiente As Single, ByVal TCaja As Single, ByVal Humedad As Single, ByVal Rocio As Single, ByVal Lluvia As Single, _
                   ByVal Luz As Single, ByVal Viento As Single, ByVal Heater As Single, ByVal Rele As Single, ByVal Prog As Single)
        Read_Time = T
        Read_data(0) = Cielo
        Read_data(1) = TAmbiente
        Read_data(2) = TCaja
        Read_data(3) = Humedad
        Read_data(4) = Rocio
        Read_data(5) = Lluvia
        Read_data(6) = Luz
        Read_data(7) = Viento
        Read_data(8) = Heater
        Read_data(9) = Rele
        Read_data(10) = Prog
    End Sub

End Class
