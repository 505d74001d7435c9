''' <summary>
''' Parsing rules: Odczytaj puts a header line and one record into the text box and runs the two
''' parsing steps, then returns the first weld. The header picks the machine type, and its version
''' number picks which fields the record holds and where the readings start. The other tests check
''' the values derived from the readings and the GPS conversion.
''' </summary>
Public Class Zasady
    ''' <summary>
    ''' Tab-separated fields ending in a tab, so the tests can append reading values directly.
    ''' </summary>
    Private Const Rekord As String = "1" & vbTab & "KOWALSKI" & vbTab & "WROCLAW" & vbTab & "D01" & vbTab & "14" & vbTab & "03" & vbTab & "2024" & vbTab & "10" & vbTab & "05" & vbTab & "PE100" & vbTab & "110" & vbTab & "1200" & vbTab & "1200" & vbTab & "30.5" & vbTab & "39.5" & vbTab & "25" & vbTab & "90" & vbTab & "60" & vbTab & "34" & vbTab & "100" & vbTab & "200" & vbTab & "5044.1234" & vbTab & "N" & vbTab & "01638.5000" & vbTab & "E" & vbTab & "550" & vbTab & "1" & vbTab & "0" & vbTab & "0" & vbTab

    Private Shared Function Odczytaj(ByVal f As talmetec.Form1, ByVal naglowek As String, ByVal linia As String) As talmetec.typ_odczyty_eopp
        f.TextBox1.Text = naglowek & vbCrLf & linia & vbCrLf
        ' Read_info_line must run first, because Dane_eop parses the record by the machine type
        ' and version it sets.
        f.Read_info_line()
        f.Dane_eop()
        Return f.zgrzewy(1)
    End Function

    <Fact>
    Public Sub Naglowek_wybiera_maszyne_a_wersja_uklad_pol()
        Using f = NowyForm1()
            Dim stary = Odczytaj(f, "Zgrzewarka V1.1000" & vbTab & "EOPx", Rekord & "40.0" & vbTab & "32.0" & vbTab)
            Assert.Equal(talmetec.Form1._EOPX, f.rodzaj_maszyny)
            ' At version 1.1000 czas1 is left Nothing and U(1) takes the value 100 from the
            ' record.
            Assert.Null(stary.czas1)
            Assert.Equal(100.0F, stary.U(1))
            Dim sredni = Odczytaj(f, "Zgrzewarka V1.1100" & vbTab & "EOPp", Rekord & "40.0" & vbTab & "32.0" & vbTab)
            ' From version 1.1100 czas1 and twr are read, and U(1) takes 550 from the record.
            Assert.Equal("100", sredni.czas1)
            Assert.Equal("500", sredni.twr)
            Assert.Equal(550.0F, sredni.U(1))
            Dim nowy = Odczytaj(f, "Zgrzewarka V1.1116" & vbTab & "EOPx", Rekord & "40.0" & vbTab & "32.0" & vbTab)
            Assert.Equal("550", nowy.twr)
            ' At version 1.1116 twr is "550" and the readings start at the appended 40.0, giving
            ' two readings.
            Assert.Equal(40.0F, nowy.U(1))
            Assert.Equal(2, nowy.liczba_odczytow)
            ' Version 1.1115 still uses the older layout, so 1.1116 is the first version with the
            ' newest one in these cases.
            Assert.Equal("500", Odczytaj(f, "Zgrzewarka V1.1115" & vbTab & "EOPx", Rekord & "40.0" & vbTab & "32.0" & vbTab).twr)
            ' The two fields before the Chr(30) marker are skipped, so reading starts at 41.0.
            Dim znacznik = Odczytaj(f, "Zgrzewarka V1.1116" & vbTab & "EOPx", Rekord & "7" & vbTab & Chr(30) & vbTab & "41.0" & vbTab & "32.0" & vbTab)
            Assert.Equal(41.0F, znacznik.U(1))
            f.TextBox1.Text = "Zgrzewarka V1.1100" & vbTab & "EOPe" & vbCrLf
            f.Read_info_line()
            Assert.Equal(talmetec.Form1._EOPE, f.rodzaj_maszyny)
            f.TextBox1.Text = "Inny V1.1100" & vbTab & "XYZ" & vbCrLf
            f.Read_info_line()
            Assert.Equal(talmetec.Form1._NIEZNANA, f.rodzaj_maszyny)
        End Using
    End Sub

    <Fact>
    Public Sub Rezystancja_i_temperatura_z_odczytow()
        Using f = NowyForm1()
            Dim z = Odczytaj(f, "Zgrzewarka V1.1116" & vbTab & "EOPx", Rekord & "40" & vbTab & "32" & vbTab & "40" & vbTab & "0" & vbTab & "0" & vbTab & "5" & vbTab & "0" & vbTab & "0" & vbTab & "40" & vbTab & "25" & vbTab)
            Assert.Equal(5, z.liczba_odczytow)
            Assert.Equal({1250.0F, 1250.0F, 5.0F, 1600.0F}, z.R.Skip(1).Take(4))
            Assert.Equal(0.0F, z.U(3))
            ' T(1) is 50 / (1200 * 0.0055) + 25, about 32.576, where 50 is R(1) 1250 minus 1200.
            Assert.Equal(50 / (1200 * 0.0055) + 25, z.T(1), 3)
            Assert.Equal(400 / (1200 * 0.0055) + 25, z.T(4), 3)
            ' maxR is the largest R in the weld, 1600 here.
            Assert.Equal(1600.0F, f.maxR)
            Dim inna = Odczytaj(f, "Zgrzewarka V1.1116" & vbTab & "EOPx", Rekord.Replace("1200" & vbTab & "1200", "1100" & vbTab & "1200") & "40" & vbTab & "32" & vbTab)
            ' Changing only the first of the two 1200 fields shifts T(1) by 5 and leaves the
            ' divisor as it was.
            Assert.Equal(50 / (1200 * 0.0055) + 20, inna.T(1), 3)
            Dim przed_pusta = Odczytaj(f, "Zgrzewarka V1.1116" & vbTab & "EOPx", Rekord & "40" & vbTab & "32" & vbTab & vbCrLf & vbCrLf & Rekord & "40" & vbTab & "25" & vbTab)
            ' Blank lines and a second record leave the first weld with its own two readings.
            Assert.Equal(2, przed_pusta.liczba_odczytow)
            Assert.Equal(1250.0F, przed_pusta.R(1))
        End Using
    End Sub

    <Fact>
    Public Sub Wspolrzedne_GPS_na_stopnie_dziesietne()
        Using f = NowyForm1()
            ' zgrzewy has entries before any file is loaded, so indexes 5 and 6 can be filled
            ' directly.
            f.zgrzewy(5).szerokosc_geo = "5044.1234"
            f.zgrzewy(5).dlugosc_geo = "01638.5000"
            f.Wspolrzedne_google(5)
            ' Degrees and minutes: 5044.1234 gives 50 degrees plus 44.1234 minutes, the same as 44
            ' minutes plus 7.404 seconds.
            Assert.Equal(50 + 44 / 60 + 7.404 / 3600, f.zgrzewy(5).lat_geo_google, 6)
            ' The longitude has three degree digits: 01638.5000 gives 16 degrees and 38.5 minutes.
            Assert.Equal(16 + 38 / 60 + 30 / 3600, f.zgrzewy(5).lng_geo_google, 6)
            f.zgrzewy(6).szerokosc_geo = ""
            f.Wspolrzedne_google(6)
            ' An empty latitude yields these fixed coordinates.
            Assert.Equal(50.733196, f.zgrzewy(6).lat_geo_google)
            Assert.Equal(16.644795, f.zgrzewy(6).lng_geo_google)
        End Using
    End Sub
End Class
