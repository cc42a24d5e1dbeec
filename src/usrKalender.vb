Public Class usrKalender
    'Initierar ett dateobjekt
    Private dDatum As Date = Today
    'Initierar en array med 42
    Private arrLabels(41) As Label
    'Startdag för första dagen i månaden
    Dim iStartDag As Integer

    'Vid laddning
    Private Sub usrKalender_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .Width = 200
            .Height = 184
            'Fyll i arrayen
            arrLabels(0) = lblDay1
            ' The array order must follow the grid row by row, starting in the Sunday column. A
            ' 31-day month starting on a Saturday ends at index 31 + 7 - 2 = 36, so 42 cells are
            ' always enough.
            arrLabels(1) = lblDay2
            arrLabels(2) = lblDay3
            arrLabels(3) = lblDay4
            arrLabels(4) = lblDay5
            arrLabels(5) = lblDay6
            arrLabels(6) = lblDay7
            arrLabels(7) = lblDay8
            arrLabels(8) = lblDay9
            arrLabels(9) = lblDay10
            arrLabels(10) = lblDay11
            arrLabels(11) = lblDay12
            arrLabels(12) = lblDay13
            arrLabels(13) = lblDay14
            arrLabels(14) = lblDay15
            arrLabels(15) = lblDay16
            arrLabels(16) = lblDay17
            arrLabels(17) = lblDay18
            arrLabels(18) = lblDay19
            arrLabels(19) = lblDay20
            arrLabels(20) = lblDay21
            arrLabels(21) = lblDay22
            arrLabels(22) = lblDay23
            arrLabels(23) = lblDay24
            arrLabels(24) = lblDay25
            arrLabels(25) = lblDay26
            arrLabels(26) = lblDay27
            arrLabels(27) = lblDay28
            arrLabels(28) = lblDay29
            arrLabels(29) = lblDay30
            arrLabels(30) = lblDay31
            arrLabels(31) = lblDay32
            arrLabels(32) = lblDay33
            arrLabels(33) = lblDay34
            arrLabels(34) = lblDay35
            arrLabels(35) = lblDay36
            arrLabels(36) = lblDay37
            arrLabels(37) = lblDay38
            arrLabels(38) = lblDay39
            arrLabels(39) = lblDay40
            arrLabels(40) = lblDay41
            arrLabels(41) = lblDay42

            ' Languages other than these two keep the captions set in the designer.
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    .cmdToday.Text = "Go to today"
                    .lblSunday.Text = "Su"
                    .lblMonday.Text = "Mo"
                    .lblTusday.Text = "Tu"
                    .lblWednesday.Text = "We"
                    .lblThursday.Text = "Th"
                    .lblFriday.Text = "Fr"
                    .lblSaturday.Text = "Sa"
                Case enumSprak.Svenska
                    .cmdToday.Text = "Gå till idag"
                    .lblSunday.Text = "Sö"
                    .lblMonday.Text = "Må"
                    .lblTusday.Text = "Ti"
                    .lblWednesday.Text = "On"
                    .lblThursday.Text = "To"
                    .lblFriday.Text = "Fr"
                    .lblSaturday.Text = "Lö"
            End Select

            'Rita kalendern
            RitaKalender()

            'Markera dagen som finns i dDatum
            arrLabels(DateAndTime.Day(dDatum) + (iStartDag - 2)).BorderStyle = BorderStyle.FixedSingle
            ' iStartDag is only set by RitaKalender, so this highlight has to stay after that
            ' call.
            arrLabels(DateAndTime.Day(dDatum) + (iStartDag - 2)).Font = New System.Drawing.Font(arrLabels(DateAndTime.Day(dDatum) + (iStartDag - 2)).Font, Drawing.FontStyle.Bold) 'Sätt den till fet
        End With
    End Sub

    'Vid klick på "föregående månad"
    Private Sub lblPrevMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrevMonth.Click
        With Me
            'Om månaden 1 sätt till 12 och dra 1 år
            Select Case (Month(dDatum))
                Case 1
                    ' The day is set to 1, so a day missing in the target month (the 31st when
                    ' moving into February) never comes up. Afterwards Datum returns the 1st, no
                    ' cell is marked and KalenderClick is not raised.
                    dDatum = DateSerial(Year(dDatum) - 1, 12, 1)
                Case Else 'Annars Dra 1 månad
                    dDatum = DateSerial(Year(dDatum), Month(dDatum) - 1, 1)
            End Select

            'Rita kalendern
            RitaKalender()
        End With
    End Sub

    'Vid klick på "nästa månad"
    Private Sub lblNextMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNextMonth.Click
        With Me
            'Om månaden är 12 sätt till 1 och lägg till 1 år
            Select Case (Month(dDatum))
                Case 12
                    ' Same rule as for the previous month: always land on the 1st.
                    dDatum = DateSerial(Year(dDatum) + 1, 1, 1)
                Case Else 'Annars lägg till 1 månad
                    dDatum = DateSerial(Year(dDatum), Month(dDatum) + 1, 1)
            End Select

            'Rita kalendern
            RitaKalender()
        End With
    End Sub

    'Gå till idag
    Private Sub cmdToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToday.Click
        With Me
            'Sätt datumet till idag
            dDatum = Today
            'Rita kalendern
            RitaKalender()
            'Sätt dagens dag fet samt enkel kant
            arrLabels(DateAndTime.Day(dDatum) + (iStartDag - 2)).BorderStyle = BorderStyle.FixedSingle
            ' Same rule as in Load: the highlight needs iStartDag from the RitaKalender call just
            ' above.
            arrLabels(DateAndTime.Day(dDatum) + (iStartDag - 2)).Font = New System.Drawing.Font(arrLabels(DateAndTime.Day(dDatum) + (iStartDag - 2)).Font, Drawing.FontStyle.Bold) 'Sätt den till fet
            ' Going to today notifies the host; moving between months does not.
            RaiseEvent KalenderClick()
        End With
    End Sub

    ''' <summary>
    ''' Redraws the grid for the month in dDatum and clears every highlight. Day d goes in cell d +
    ''' iStartDag - 2. For a month starting on a Wednesday, iStartDag is 4, so day 1 lands in
    ''' lblDay4 (index 3) and day 15 at index 17.
    ''' </summary>
    Private Sub RitaKalender()
        With Me
            Dim iCount As Integer
            Dim iDag As Integer
            Dim iCount3 As Integer

            ' Weekday with vbSunday gives 1 for Sunday up to 7 for Saturday. This matches lblDay1
            ' sitting under the Sunday caption.
            iStartDag = Weekday(DateSerial(Year(dDatum), Month(dDatum), 1), vbSunday)
            iDag = 2
            ' MonthName follows the current culture, not objUserInfo.Sprak.
            .lblMonth.Text = MonthName(Month(dDatum))

            'Rensa kalenden med hjälp av en räknarloop där i slutet sätts Font.Style=Regular
            For iCount = 0 To iStartDag
                arrLabels(iCount).Text = ""
                arrLabels(iCount).BorderStyle = BorderStyle.None
                arrLabels(iCount).Font = New System.Drawing.Font(arrLabels(iCount).Font, Drawing.FontStyle.Regular)
            Next
            ' Day 1 is written here, and the loop below starts with 2 at index iStartDag. That
            ' overwrites the cell the first loop cleared at index iStartDag.
            arrLabels(iStartDag - 1).Text = 1
            arrLabels(iStartDag - 1).BorderStyle = BorderStyle.None
            arrLabels(iStartDag - 1).Font = New System.Drawing.Font(arrLabels(iStartDag - 1).Font, Drawing.FontStyle.Regular)

            'Rita ut datumen
            For iCount = iStartDag To Date.DaysInMonth(Year(dDatum), Month(dDatum)) + iStartDag - 1
                arrLabels(iCount).Text = iDag
                arrLabels(iCount).BorderStyle = BorderStyle.None
                arrLabels(iCount).Font = New System.Drawing.Font(arrLabels(iCount).Font, Drawing.FontStyle.Regular)
                iDag += 1
            Next

            'Rensa kvarvarande rutor efter aktuell månad
            For iCount3 = Date.DaysInMonth(Year(dDatum), Month(dDatum)) + iStartDag - 1 To 41
                arrLabels(iCount3).Text = ""
                arrLabels(iCount3).BorderStyle = BorderStyle.None
                arrLabels(iCount3).Font = New System.Drawing.Font(arrLabels(iCount3).Font, Drawing.FontStyle.Regular)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Empty padding cells are ignored. The day comes from the label text, combined with the month
    ''' and year now shown.
    ''' </summary>
    Private Sub lblDayClick(ByVal sender As Object, ByVal e As EventArgs) Handles lblDay1.Click, lblDay10.Click, lblDay11.Click, lblDay12.Click, lblDay13.Click, lblDay14.Click, lblDay15.Click, lblDay16.Click, lblDay17.Click, lblDay18.Click, lblDay19.Click, lblDay2.Click, lblDay20.Click, lblDay21.Click, lblDay22.Click, lblDay23.Click, lblDay24.Click, lblDay25.Click, lblDay26.Click, lblDay27.Click, lblDay28.Click, lblDay29.Click, lblDay3.Click, lblDay30.Click, lblDay31.Click, lblDay32.Click, lblDay33.Click, lblDay34.Click, lblDay35.Click, lblDay36.Click, lblDay37.Click, lblDay38.Click, lblDay39.Click, lblDay4.Click, lblDay40.Click, lblDay41.Click, lblDay42.Click, lblDay5.Click, lblDay6.Click, lblDay7.Click, lblDay8.Click, lblDay9.Click
        Dim iCount As Integer 'Räknare över alla dagar
        Dim lblClick As Label = CType(sender, Label) 'Datumet som aktuell Label har
        With Me
            'Om Labelen inte är tom gör följande
            If Not lblClick.Text = "" Then
                'Sätt alla fonter till inte fet och ta kant på labelen
                For iCount = 0 To 41
                    ' All 42 cells are reset, because the previous selection can be in any cell.
                    arrLabels(iCount).Font = New System.Drawing.Font(arrLabels(iCount).Font, Drawing.FontStyle.Regular)
                    arrLabels(iCount).BorderStyle = BorderStyle.None
                Next

                'Sätt dDatum till valt datum då
                'klickade lablen samtidigt som den tar datumet som står i den
                dDatum = DateSerial(Year(dDatum), Month(dDatum), lblClick.Text)


                'Sätt den valda Labelen till bold samt kant
                lblClick.Font = New System.Drawing.Font(lblClick.Font, Drawing.FontStyle.Bold)
                lblClick.BorderStyle = BorderStyle.FixedSingle

                'Rise en event
                RaiseEvent KalenderClick()
            End If
        End With
    End Sub

    'Egenskaper
    Public ReadOnly Property Datum() As Date
        Get
            ' Holds the last clicked day, today, or the 1st of a month reached with the arrows.
            Return dDatum
        End Get
    End Property

    'Events
    Public Event KalenderClick()
End Class
