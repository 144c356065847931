' Declares shared data types for the GlobalsMod module and holds no logic. Params and PTInfo2
' group their quantities mostly as unsized arrays, which stay Nothing until a caller ReDims them.
' The enums give fixed numeric codes for sample rates, pulse modes, checks, run state, per-point
' status and wiring layouts. Option Strict Off lets implicit narrowing conversions compile in this
' file.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Partial Module GlobalsMod
    ''' <summary>
    ''' A single Short field, so a new WaveInf starts with ClickLevel at 0.
    ''' </summary>
    Public Structure WaveInf
        Public ClickLevel As Short
    End Structure

    ''' <summary>
    ''' Each member's value is the rate in hertz, so CInt on a member gives the rate directly.
    ''' Members are not listed in ascending order, so code should not rely on declaration order.
    ''' </summary>
    Public Enum SRate As Integer
        SR44100 = 44100
        SR96000 = 96000
        SR22050 = 22050
        SR48000 = 48000
        SR88200 = 88200
        sr192k = 192000
    End Enum

    ''' <summary>
    ''' Copying a Params value copies the scalar fields but only the references of the array fields,
    ''' so both copies then share the same arrays.
    ''' </summary>
    Public Structure Params
        Public re() As Single
        Public Le() As Single
        Public Leb() As Single
        Public rcu() As Single
        Public Ke() As Single
        Public rcms() As Single
        Public fs() As Single
        Public fl() As Single
        Public fh() As Single
        Public fsc() As Single
        Public flc() As Single
        Public fhc() As Single
        Public RMax() As Single
        Public rmaxc() As Single
        Public qms() As Single
        Public qes() As Single
        Public qts() As Single
        Public qmsc() As Single
        Public qesc() As Single
        Public vas() As Single
        Public cas() As Single
        Public cms() As Single
        Public mas() As Single
        Public mms() As Single
        Public mact() As Single
        Public bl() As Single
        Public Ras() As Single
        Public Eff() As Single
        Public Mma() As Single
        Public blre() As Single
        Public rms() As Single
        Public SPL() As Single
        Public Zmin() As Single
        Public ZF0() As Single
        Public MajDiam As Single
        Public MinDiam As Single
        Public MeasType As Short
        Public Sd As Single
        Public ConeShape As Short
        Public vbox As Single
        Public AddMass As Single
        ''' <summary>
        ''' ROpt below uses the same 0 and 1 codes, although this field is typed as a plain Short.
        ''' </summary>
        Public RMode As Short ' 0 pulse every time, 1   single pulse/step size chg
        Public FsaLowSearch As Single
        Public FsaHighSearch As Single
        Public volts() As Single
        Public sdd() As Single
        Public Meth() As String
    End Structure
    Public Enum ROpt As Short
        EveryTime = 0
        FirstOnly = 1
    End Enum
    ''' <summary>
    ''' Nope is 0, so an unassigned ResCheck reads as Nope.
    ''' </summary>
    Public Enum ResCheck As Short
        uhhuh = 1
        Nope = 0
    End Enum
    ''' <summary>
    ''' The codes do not follow the Min, Max, Avg order, and DontCheck is the zero default.
    ''' </summary>
    Public Enum ValCheckMode As Short
        Min = 3
        Max = 1
        Avg = 2
        DontCheck = 0
    End Enum

    ''' <summary>
    ''' Running is 0, so a TestState that was never set reads as Running, not Stopped.
    ''' </summary>
    Public Enum TestState As Short
        Running = 0
        Stopped = 1
    End Enum


    ''' <summary>
    ''' Like Params, every field is an array that is Nothing until it is sized. Fields copied with
    ''' the structure share their arrays.
    ''' </summary>
    Public Structure PTInfo2
        Public SSPFinalRate() As Single
        Public SSPInitialRateUntil() As Single
        Public MTHiResFHigh() As Single
        Public MTHiResFLow() As Single
        Public NomF0() As Single
        Public Mms() As Single
        Public Sd() As Single
        Public PilotToneFreq() As Single
        Public PilotToneVoltage() As Single
        Public PilotTonePeriod() As Single
        Public PilotToneNextMeasTimeInMinutes() As Single
        Public Single8() As Single
        Public Single9() As Single
        Public Single10() As Single
        Public NumSignalsInList() As Short
        Public Short2() As Short
        Public Short3() As Short
        Public Short4() As Short
        Public Short5() As Short
        Public Short6() As Short
        Public Short7() As Short
        Public Short8() As Short
        Public Short9() As Short
        Public Short10() As Short
        Public PilotTonePtNum() As Short
        Public Integer2() As Short
        Public Integer3() As Short
        Public Integer4() As Short
        Public Integer5() As Short
        Public Integer6() As Short
        Public Integer7() As Short
        Public Integer8() As Short
        Public Integer9() As Short
        Public Integer10() As Short
        Public SSPSpacingMult() As Single
        Public CheckImpWithPilotTone() As Boolean
        Public UseSignalList() As Boolean
        Public Boolean3() As Boolean
        Public Boolean4() As Boolean
        Public Boolean5() As Boolean
        Public Boolean6() As Boolean
        Public Boolean7() As Boolean
        Public Boolean8() As Boolean
        Public Boolean9() As Boolean
        Public Boolean10() As Boolean
    End Structure

    ''' <summary>
    ''' A status variable that was never assigned reads as NotUsed (0). Any stored Short code keeps
    ''' its meaning only while these numbers stay unchanged.
    ''' </summary>
    Public Enum PTStatus As Short
        NotUsed = 0
        InProgress = 1
        Fail_open = 2
        Fail_short = 3
        BlockPause = 4
        Baseline = 5
        CoolDown = 6
        Recovery = 7
        Fail_amp = 8
        Fail_UnKnown = 9
        Finished = 10
        PauseAll = 11
        RecordFailure = 12
        DutyOff = 13
        Fail_VHigh = 14
        Fail_VLow = 15
        NewBlockWaitingToStart = 16
        StoppedByUser = 17

    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so the default value 0 matches no member.
    ''' </summary>
    Public Enum PTWireConfig As Short
        s = 1
        S_S = 2
        PPPP = 3
        PP_PP = 4
        PPPP_PPPP = 5
    End Enum

End Module
