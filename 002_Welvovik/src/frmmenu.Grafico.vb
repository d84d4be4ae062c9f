' Fills Chart2 with a column chart of weekly sales totals for the most recent weeks, read from the
' storico table for the sales movement type. Before querying, it works out an anchor date for this
' year and for last year, so that each MySQL week number becomes a day/month label. The records
' arrive newest first and are read backwards, so the columns run from oldest to newest.
Imports System.Windows
Imports ADODB
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Security.Cryptography
Imports Welvovik.Welvovik0
Imports FastMember
Imports It.FattureInCloud.Sdk
Imports RestSharp
Imports System.IO.Compression
Imports System.Text.Json
Imports System.Web

Imports Microsoft.ML
Imports Microsoft.ML.Data

Partial Public Class frmmenu
    Inherits System.Windows.Forms.Form

    Private Async Sub CreaGrafico()

        Dim d As Date

        ' Scans 1 to 7 January for the first Sunday; if 1 January is a Thursday, d stops on the
        ' 4th.
        For I = 0 To 6
            d = DateAdd(DateInterval.Day, I, DateValue("01/01/" & Today.Year))
            If Weekday(d, vbSunday) = vbSunday Then
                Exit For
            End If
        Next

        Dim fc As Date = d
        ' With week(data,0), week 1 starts on the first Sunday, so fc plus N weeks gives the
        ' Sunday that opens week N; week 0 falls back into December.
        fc = DateAdd(DateInterval.Day, -7, fc)

        For I = 0 To 6
            ' Same anchor for last year; every row not from the current year is labelled from fc2.
            d = DateAdd(DateInterval.Day, I, DateValue("01/01/" & Today.Year - 1))
            If Weekday(d, vbSunday) = vbSunday Then
                Exit For
            End If
        Next

        Dim fc2 As Date = d
        fc2 = DateAdd(DateInterval.Day, -7, fc2)

        With Chart2


            .Series(0).Points.Clear()
            Dim rs As New ADODB.Recordset

            ' The inner query keeps only the latest 5000 sales rows. These are grouped by year and
            ' week, and only the 20 newest weeks are kept.
            rs.Open("select   week(data,0) as d,year(data) as y,sum(quantita*prezzou) as t from (select   * from storico where tipomov=" & IdCausaleVenditaMain & " order by data desc limit 5000) a1  group by year(data),week(data,0) order by year(data) desc,week(data,0) desc limit 20", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' On an empty recordset BOF is already true, so nothing is plotted.
            If Not rs.BOF Then rs.MoveLast()
            Dim Producer As Integer = -1
            Do While Not rs.BOF

                If rs.Fields("y").Value = Today.Year Then
                    .Series(0).Points.AddXY(Format(DateAdd(DateInterval.WeekOfYear, rs.Fields("d").Value, fc), "dd/MM"), rs.Fields("t").Value)
                Else
                    .Series(0).Points.AddXY(Format(DateAdd(DateInterval.WeekOfYear, rs.Fields("d").Value, fc2), "dd/MM"), rs.Fields("t").Value)
                End If

                rs.MovePrevious()

            Loop
            rs.Close()

            .Legends(0).Enabled = False
            .Palette = DataVisualization.Charting.ChartColorPalette.Excel

            .Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Column

            .Series(0).XValueType = DataVisualization.Charting.ChartValueType.Int32
            .Series(0).XValueType = CType(16, DataVisualization.Charting.ChartValueType)
            ' Indexed X values space the columns by insertion order, so the text labels keep the
            ' order they were added.
            .Series(0).IsXValueIndexed = True

            .ChartAreas(0).AxisX.LabelStyle.Interval = 1
            .ChartAreas(0).AxisX.LabelStyle.Angle = -45
            .ChartAreas(0).AxisX.LabelStyle.Font = New Font("Arial", 6)
            .ChartAreas(0).AxisY.LabelStyle.ForeColor = Color.White

            .ChartAreas(0).AxisY.LabelStyle.Enabled = False
            .ChartAreas(0).AxisY.LabelStyle.Angle = 90

            .Series(0).YAxisType = DataVisualization.Charting.AxisType.Primary
            .Series(0).YValueType = DataVisualization.Charting.ChartValueType.Double

            .Series(0).BackGradientStyle = DataVisualization.Charting.GradientStyle.TopBottom


            .Series(0).BackSecondaryColor = Color.Aquamarine
            .Text = "chart1"

            .ChartAreas(0).CursorX.IsUserEnabled = False
            .ChartAreas(0).CursorX.IsUserSelectionEnabled = False

            .ChartAreas(0).CursorY.IsUserEnabled = False
            .ChartAreas(0).CursorY.IsUserSelectionEnabled = False

        End With

    End Sub

End Class
