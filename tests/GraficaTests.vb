Imports MeteoWatcherIII

<Collection("Estacion")>
Public Class GraficaTests
    ''' <summary>
    ''' Shared fixture injected by the xUnit "Estacion" collection, so every test here works on the
    ''' same form and must put back any option it changes, as the tests below do at their ends.
    ''' </summary>
    Private ReadOnly E As Estacion

    Public Sub New(ByVal estacion As Estacion)
        E = estacion
    End Sub

    <Fact>
    Public Sub LaGraficaDibujaLasSeriesElegidasYGuardaLaImagen()
        ' Two readings go through, the second with T=20, so the newest point of series 1 is known
        ' in advance to be 20.0.
        E.Lecturas()
        E.Lectura()
        E.Lecturas("T=20")
        E.Lectura()
        ' Luz is cleared before the chart button is pressed, and series 6 is then expected to have
        ' no points while series 1 is filled.
        E.Abre(E.Form.Watcher)
        E.Ejecuta(Sub() E.Form.chkLuz.Checked = False)
        E.Pulsa(E.Form.btnGrafica)
        Dim grafico As Dibuja_Grafico = E.Campo(Of Dibuja_Grafico)("Grafico")
        ' The point count is compared with the whole Readings list, so series 1 must hold one
        ' point per stored reading and not only the two just sent.
        Dim lecturas As Integer = E.Campo(Of List(Of Reading))("Readings").Count
        E.Ejecuta(Sub()
                      Assert.True(grafico.Visible)
                      Assert.Equal(lecturas, grafico.Grafica.Series(1).Points.Count)
                      Assert.Equal(20.0, grafico.Grafica.Series(1).Points.Last().YValue)
                      Assert.Equal(0, grafico.Grafica.Series(6).Points.Count)
                  End Sub)
        ' The saved image must be recent: a file last written more than ten seconds ago, for
        ' example one left by an earlier run, fails this check.
        Dim imagen As String = Path.Combine(E.Datos, "MeteoWatcherIII.jpg")
        Assert.True(File.GetLastWriteTime(imagen) > Date.Now.AddSeconds(-10))
        ' Using disposes the bitmap so the image file is released, and the picture's size must
        ' equal the chart control's size.
        Using dibujo As New Bitmap(imagen)
            Assert.Equal(E.Ejecuta(Function() grafico.Grafica.Size), dibujo.Size)
        End Using
        ' Luz is checked again and the chart closed so later tests on the shared form start with
        ' every series shown.
        E.Ejecuta(Sub()
                      E.Form.chkLuz.Checked = True
                      grafico.Close()
                  End Sub)
    End Sub

    <Fact>
    Public Sub CargaTomaLasFilasDelCsvYSaltaLasMalas()
        Dim csv As String = Path.Combine(E.Carpeta, "carga.csv")
        ' Rows 1, 3 and 5 are complete; row 2 has a non-number in its fourth field, row 4 stops
        ' after five fields and row 6 has an unclosed quote, and only the three complete rows are
        ' expected.
        File.WriteAllLines(csv, {
            "2026-12-15;10:00:00;-20,5;12,5;18;60;5;120;300;10,2;40;1;0",
            "2026-12-15;10:00:30;-20,5;no;18;60;5;120;3;10,2;40;0;0",
            "2026-12-15;10:01:00;-21;13;18;61;5;120;3;10,2;40;0;1",
            "2026-12-15;10:01:30;-21;13;18",
            "2026-12-15;10:02:00;-22;14;18;62;5;120;3;10,2;40;0;0",
            "2026-12-15;10:02:30;""-21;13"})
        Dim lecturas As New List(Of Reading)
        ' The third argument limits how many rows are kept; 2880 is far above three, so every good
        ' row survives.
        E.Ejecuta(Sub() E.Campo(Of Dibuja_Grafico)("Grafico").Carga(csv, lecturas, 2880))
        Assert.Equal({"10:00:00", "10:01:00", "10:02:00"}, lecturas.Select(Function(r) r.Read_Time))
        ' Fields from the third on become Read_data, but not all as written: 300 in the ninth
        ' field arrives as 100, and a 1 in the twelfth field or, as the next line checks, in the
        ' thirteenth arrives as 100; decimal commas are parsed, so "-20,5" gives -20.5.
        Assert.Equal({-20.5!, 12.5!, 18.0!, 60.0!, 5.0!, 120.0!, 100.0!, 10.2!, 40.0!, 100.0!, 0.0!}, lecturas(0).Read_data)
        Assert.Equal(100.0!, lecturas(1).Read_data(10))
        lecturas.Clear()
        ' With a limit of 1 the list must still end at the newest good row, 10:02:00; the range
        ' check accepts either one or two rows.
        E.Ejecuta(Sub() E.Campo(Of Dibuja_Grafico)("Grafico").Carga(csv, lecturas, 1))
        Assert.InRange(lecturas.Count, 1, 2)
        Assert.Equal("10:02:00", lecturas.Last().Read_Time)
    End Sub

    <Fact>
    Public Sub LasSeriesSeGuardanYSeLeenAlEntrarEnLaPestaña()
        ' Each checkbox gets focus before it changes, and the button gets it last, as a user
        ' clicking through them would.
        E.Abre(E.Form.Grafica)
        E.Ejecuta(Sub()
                      E.Form.chkLuz.Focus()
                      E.Form.chkLuz.Checked = False
                      E.Form.chkViento.Focus()
                      E.Form.chkViento.Checked = False
                      E.Form.btnConfGraficas.Focus()
                  End Sub)
        E.Pulsa(E.Form.btnConfGraficas)
        ' Carriage returns are stripped so the check holds for either line ending; the Luz and
        ' Viento lines must be adjacent and in this order.
        Assert.Contains("Luz=False" & vbLf & "Viento=False", E.Ini().Replace(vbCr, ""))
        ' Luz is changed on the form only, so reopening the tab must read the saved False back
        ' over it, while TCielo, never cleared, stays checked.
        E.Ejecuta(Sub() E.Form.chkLuz.Checked = True)
        E.Abre(E.Form.Grafica)
        E.Ejecuta(Sub()
                      Assert.False(E.Form.chkLuz.Checked)
                      Assert.True(E.Form.chkTCielo.Checked)
                      E.Form.chkLuz.Checked = True
                      E.Form.chkViento.Checked = True
                  End Sub)
        ' Both options are checked and saved again so the ini leaves this test as the other tests
        ' expect it.
        E.Pulsa(E.Form.btnConfGraficas)
    End Sub
End Class
