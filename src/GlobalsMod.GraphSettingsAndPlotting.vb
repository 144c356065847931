Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Partial Module GlobalsMod

    ''' <summary>
    ''' Reads graph GN's settings back from "Settings\GN_Settings.tti" into GSU, PT.ViewParameter1,
    ''' PT.ViewParameter2 and PlotVData. The fields come in the order and with the types that
    ''' WriteGraphSettings puts them. A missing file is first written with the defaults by
    ''' CreateGraphFile.
    ''' </summary>
    Public Sub ReadGraphSettings(ByVal GN As Short)

        Dim vcnt As Short
        Dim k As FixedLengthString
        Try
            If My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\Settings") = False Then
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\Settings")
            End If

            SettingsFile = DataStoreRoot & "\Settings\" & GN.ToString & "_Settings.tti"
            If My.Computer.FileSystem.FileExists(SettingsFile) = False Then
                CreateGraphFile(GN, SettingsFile)
            End If

            FileOpen(1, SettingsFile, OpenMode.Binary)

            ' Each text field is 200 characters wide, so FileGet reads 200 characters into k.
            k = New FixedLengthString(200)

            For vcnt = 0 To 2
                FileGet(1, GSU.NMeas(GN, vcnt))
                FileGet(1, GSU.ShowUpperLimits(GN, vcnt))
                FileGet(1, GSU.ShowLowerLimits(GN, vcnt))
                FileGet(1, GSU.YAutoScale(GN, vcnt))
                FileGet(1, GSU.YMax(GN, vcnt))
                FileGet(1, GSU.YMin(GN, vcnt))
                FileGet(1, GSU.YVisible(GN, vcnt))

                FileGet(1, k.Value, , False)
                GSU.YUnits(GN, vcnt) = k.Value.Trim
                FileGet(1, k.Value, , False)
                GSU.YLabel(GN, vcnt) = k.Value.Trim
            Next vcnt

            ' The X block starts at byte 10000, where the writer put X1Visible.
            FileGet(1, GSU.X1Visible(GN), &H2710)
            For vcnt = 0 To 0
                FileGet(1, GSU.XUM(GN, vcnt))
                FileGet(1, GSU.XLog(GN, vcnt))
                FileGet(1, GSU.XMax(GN, vcnt))
                FileGet(1, GSU.XMin(GN, vcnt))
                FileGet(1, GSU.XMaxTime(GN, vcnt))
                FileGet(1, GSU.XMinTime(GN, vcnt))
                FileGet(1, GSU.XLastMaxFreq(GN, vcnt))
                FileGet(1, GSU.XLastMinFreq(GN, vcnt))
                FileGet(1, GSU.XLastMaxTime(GN, vcnt))
                FileGet(1, GSU.XLastMinTime(GN, vcnt))
                FileGet(1, GSU.XAutoScale(GN, vcnt))

                FileGet(1, k.Value, , False)
                GSU.XUnits(GN, vcnt) = k.Value.Trim

                FileGet(1, k.Value, , False)
                GSU.XLabel(GN, vcnt) = k.Value.Trim
            Next vcnt
            FileGet(1, PT.ViewParameter1)
            FileGet(1, PT.ViewParameter2)
            FileGet(1, PlotVData)
            FileClose(1)

        Catch
            LogError("Error ReadGraphSettings Error = " & ErrorToString(), True, 0, 0)
            ' File number 1 is shared by the settings routines, so it is closed here as well.
            FileClose(1)
        End Try

    End Sub

    ''' <summary>
    ''' Horizontal pixel of X on graph GN, over a plot Width pixels wide: XMin of X axis 0 is at the
    ''' left edge and XMax at the right, on a log scale when XLog is set. A log X at or below zero
    ''' gives NaN or -Infinity.
    ''' </summary>
    Public Function GraphXPixel(ByVal GN As Short, ByVal X As Single, ByVal Width As Single) As Single
        If GSU.XLog(GN, 0) Then
            Return Width * GetLogXPos(X, GN)
        Else
            Return Width * (X - GSU.XMin(GN, 0)) / (GSU.XMax(GN, 0) - GSU.XMin(GN, 0))
        End If
    End Function

    ''' <summary>
    ''' Vertical pixel of Y on Y axis YAxis of graph GN, over a plot Height pixels high: YMax is at
    ''' the top edge and YMin at the bottom, as DrawGrid labels them.
    ''' </summary>
    Public Function GraphYPixel(ByVal GN As Short, ByVal YAxis As Short, ByVal Y As Single, ByVal Height As Single) As Single
        Return Height * (1 - (Y - GSU.YMin(GN, YAxis)) / (GSU.YMax(GN, YAxis) - GSU.YMin(GN, YAxis)))
    End Function

    ''' <summary>
    ''' Adds the pixel point (XPix, YPix) to the curve piece held in Run. A point that cannot be
    ''' drawn (NaN or infinite) ends the piece instead, as a gap marker does.
    ''' </summary>
    Public Sub AddGraphPoint(ByVal G As Graphics, ByVal P As Pen, ByVal Run As List(Of PointF), ByVal XPix As Single, ByVal YPix As Single)
        If Single.IsNaN(XPix) Or Single.IsInfinity(XPix) Or Single.IsNaN(YPix) Or Single.IsInfinity(YPix) Then
            EndGraphRun(G, P, Run)
        Else
            Run.Add(New PointF(XPix, YPix))
        End If
    End Sub

    ''' <summary>
    ''' Draws the curve piece held in Run as one line through its points, or as a small square when
    ''' it holds a single point, and empties Run for the next piece.
    ''' </summary>
    Public Sub EndGraphRun(ByVal G As Graphics, ByVal P As Pen, ByVal Run As List(Of PointF))
        If Run.Count > 1 Then
            G.DrawLines(P, Run.ToArray)
        ElseIf Run.Count = 1 Then
            G.DrawRectangle(P, Run(0).X - 1, Run(0).Y - 1, 2, 2)
        End If
        Run.Clear()
    End Sub

End Module
