' Computes an equivalent continuous sound level (Leq) and a sound exposure level (SEL) from
' readings selected in the owning SoundDataListForm. On load the owner is captured, and the date
' and time pickers are bounded by the earliest and latest selected readings. The calculate button
' then filters the selected readings to the chosen range, sorts them by time and passes them to
' GetLEQ, whose rounded result feeds GetSEL. The owner must be a SoundDataListForm, since every
' lookup of readings goes through it.
Imports Selverix.Devices.SoundMeasurement

Partial Public Class LeqSelCalculatorForm

    Private SoundDataForm As SoundDataListForm

    Private Sub LeqSelCalculatorForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The owner must be stored before InitialForm runs, because InitialForm and
        ' GetSelectedPeriodOfTime both read the owner's list.
        SoundDataForm = Me.Owner
        InitialForm()

        With LeqTextBox
            .BackColor = SystemColors.Window
            .ForeColor = System.Drawing.Color.Black
        End With

        With SelTextBox
            .BackColor = SystemColors.Window
            .ForeColor = System.Drawing.Color.Black
        End With

    End Sub

    Private Sub CalculateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculateButton.Click

        Dim items As SoundLevelDataset() = GetSelectedSoundDatasets()

        ' Check the returned datasets.
        If items Is Nothing Then
            MsgBox(Selverix.Devices.Text.GetLeqSel_NoValidDataFound, MsgBoxStyle.Critical, Text)
            Exit Sub
        End If

        ' Check the returned datasets.
        If items.Length = 1 Then
            MsgBox(Selverix.Devices.Text.GetLeqSel_OnlyOneDataFound, MsgBoxStyle.Critical, Text)
            Exit Sub
        End If

        ' Leq is rounded to one decimal before it is passed to GetSEL, so SEL is computed from the
        ' value that is displayed.
        Dim _leq As Double = Math.Round(GetLEQ(items), 1)
        Dim t As Long = DateDiff(DateInterval.Second, items(0).DateTime, items(items.Length - 1).DateTime)
        Dim _sel As Double = Math.Round(GetSEL(_leq, t), 1)

        LeqTextBox.Text = _leq.ToString
        SelTextBox.Text = _sel.ToString

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub SelectAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckBox.CheckedChanged

        If CType(sender, CheckBox).Checked = True Then
            ' Pushing the pickers to their bounds makes the range cover every selected reading;
            ' the time pickers take the date bounds so their time of day matches the first and
            ' last reading.
            FirstDateDateTimePicker.Value = FirstDateDateTimePicker.MinDate
            LastDateDateTimePicker.Value = LastDateDateTimePicker.MaxDate
            FirstTimeDateTimePicker.Value = FirstDateDateTimePicker.MinDate
            LastTimeDateTimePicker.Value = LastDateDateTimePicker.MaxDate
            DateTimeRangePanel.Enabled = False
        Else
            DateTimeRangePanel.Enabled = True
        End If

    End Sub

    Public Sub InitialForm()

        Dim firstDateTime As DateTime
        Dim lastDateTime As DateTime
        GetSelectedPeriodOfTime(firstDateTime, lastDateTime)

        ' The pickers are bounded only when the owner's list holds at least two items; otherwise
        ' they keep their previous limits and values.
        If SoundDataForm.SoundDataListView.Items.Count >= 2 Then
            With FirstDateDateTimePicker
                .MinDate = firstDateTime
                .MaxDate = lastDateTime
                .Value = firstDateTime
            End With
            FirstTimeDateTimePicker.Value = firstDateTime


            With LastDateDateTimePicker
                .MinDate = firstDateTime
                .MaxDate = lastDateTime
                .Value = lastDateTime
            End With
            LastTimeDateTimePicker.Value = lastDateTime

        End If

        LeqTextBox.Text = ""
        SelTextBox.Text = ""

    End Sub

    Private Sub GetSelectedPeriodOfTime(ByRef firstDateTime As DateTime, ByRef lastDateTime As DateTime)

        ' Min and Max come back as a late-bound anonymous result, read by property name below.
        Dim dateTimes As Object = Aggregate item In SoundDataForm.GetSelectedSoundDataListItem() _
                                  Into Min(item.Value.DateTime), Max(item.Value.DateTime)

        firstDateTime = dateTimes.Min
        lastDateTime = dateTimes.Max

    End Sub

    ''' <summary>
    ''' The owner's listed readings from the first to the last chosen date and time, in time
    ''' order; Nothing when there are none.
    ''' </summary>
    Private Function GetSelectedSoundDatasets() As SoundLevelDataset()
        ' The date comes from the date picker and the time of day from the separate time picker,
        ' so both pickers together define each end of the range.
        Dim first As DateTime = FirstDateDateTimePicker.Value.Date + FirstTimeDateTimePicker.Value.TimeOfDay
        Dim last As DateTime = LastDateDateTimePicker.Value.Date + LastTimeDateTimePicker.Value.TimeOfDay
        Dim items As SoundLevelDataset() = (From item In SoundDataForm.GetSelectedSoundDataListItem()
                                            Where item.Value.DateTime >= first AndAlso item.Value.DateTime <= last
                                            Order By item.Value.DateTime Select item.Value).ToArray()
        Return If(items.Length = 0, Nothing, items)
    End Function

    Private Function GetLEQ(ByVal items As SoundLevelDataset()) As Double

        Dim energySum As Double = 0.0R

        ' Each reading's energy, 10^(level/10), is weighted by the seconds until the next reading,
        ' so the last reading only closes the final interval. Example: 60 dB at 0 s and 70 dB at
        ' 10 s give an energy sum of 10^6×10 over t = 10 s, so Leq = 60.
        For i As Integer = 0 To items.Length() - 1 - 1
            energySum = energySum + (10.0 ^ (items(i).Value.Value / 10)) * DateDiff(DateInterval.Second, items(i).DateTime, items(i + 1).DateTime)
        Next

        Dim t As Long = DateDiff(DateInterval.Second, items(0).DateTime, items(items.Length - 1).DateTime)

        Return (10 * Math.Log10(energySum / t))
    End Function

    Private Function GetSEL(ByVal LEQ As Double, ByVal T As Long) As Double
        ' SEL adds 10·log10 of the duration in seconds to Leq; for an Leq of 60 over 10 s, SEL is
        ' 70.
        Return (LEQ + 10 * Math.Log10(T))
    End Function

End Class
