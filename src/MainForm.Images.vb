' Defines the shared colours and image tables used to draw a meter's LCD and its buttons on the
' form. LcdImage is a 256-slot table of segment and indicator images. ButtonImage is a ten-entry
' table of button images. Each Symbol entry is built from an _Off/_On or KeyUp/KeyDown resource
' image pair plus a Point position. Callers read both tables by index, so slot order is the
' contract with the code that uses them. All Shared field initialisers run together in MainForm's
' shared constructor, before the first instance or first Shared member access. Every referenced
' resource is loaded at that moment, and a failure there surfaces as a
' TypeInitializationException.
Option Explicit On

Imports System.IO
Imports Selverix
Imports Selverix.Painting
Imports NPlot

Partial Public Class MainForm
    Inherits Form

#Region "Const Value for Image File"

    ''' <summary>
    ''' Color.FromArgb with three arguments sets alpha to 255, so this is opaque magenta (R 255, G
    ''' 0, B 255). It is declared Shared ReadOnly rather than Const because a Const cannot hold a
    ''' Color structure. It is assigned once during shared initialisation and cannot be reassigned
    ''' afterwards.
    ''' </summary>
    Public Shared ReadOnly TransparentCOLOR_METER As Color = Color.FromArgb(&HFF, &H0, &HFF)
    ''' <summary>
    ''' Opaque light grey (R, G and B all 240), a key colour kept separate from the meter one so
    ''' that either can change without affecting the other; like it, it is fixed after shared
    ''' initialisation.
    ''' </summary>
    Public Shared ReadOnly TransparentCOLOR_LCD As Color = Color.FromArgb(&HF0, &HF0, &HF0)


#Region "LCD pattern"
    ''' <summary>
    ''' Holds 256 slots, indices 0 to 255, in eight blocks of 32: block is index \ 32, offset is
    ''' index Mod 32. In every block, offsets 3/4, 6/7, 8/9, 10/11 and 19/31 place an image pair at
    ''' y=164 and x=33, 79, 56, 102 and 10, with 10/11 in reversed order. Blocks 1–7 also use
    ''' offsets 12, 18, 22, 27, 28 and 29 (x=187, 110, 152, 79, 37, 7; y=109). For example, index 44
    ''' is block 1, offset 12, which is _6D at (187,109). Nothing slots carry no image, and
    ''' inserting or removing an entry shifts every later index.
    ''' </summary>
    Public Shared ReadOnly LcdImage() As Symbol = { _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._1A_Off, My.Resources.Resources._1A_On, New Point(33, 164)), _
        New Symbol(My.Resources.Resources._1B_Off, My.Resources.Resources._1B_On, New Point(33, 164)), _
        Nothing, _
        New Symbol(My.Resources.Resources._1A_Off, My.Resources.Resources._1A_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1B_Off, My.Resources.Resources._1B_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1A_Off, My.Resources.Resources._1A_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1B_Off, My.Resources.Resources._1B_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1B_Off, My.Resources.Resources._1B_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._1A_Off, My.Resources.Resources._1A_On, New Point(102, 164)), _
        Nothing, _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.OVER_Off, My.Resources.Resources.OVER_On, New Point(129, 165)), _
        Nothing, _
        New Symbol(My.Resources.Resources.DP7_Off, My.Resources.Resources.DP7_On, New Point(143, 125)), _
        New Symbol(My.Resources.Resources._1A_Off, My.Resources.Resources._1A_On, New Point(10, 164)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.DP10_Off, My.Resources.Resources.DP10_On, New Point(180, 155)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.M_Off, My.Resources.Resources.M_On, New Point(172, 87)), _
        New Symbol(My.Resources.Resources.DP6_Off, My.Resources.Resources.DP6_On, New Point(143, 125)), _
        New Symbol(My.Resources.Resources.DP7_Off, My.Resources.Resources.DP7_On, New Point(70, 125)), _
        New Symbol(My.Resources.Resources.DP6_Off, My.Resources.Resources.DP6_On, New Point(70, 125)), _
        New Symbol(My.Resources.Resources.BAT1_Off, My.Resources.Resources.BAT1_On, New Point(7, 89)), _
        New Symbol(My.Resources.Resources._1B_Off, My.Resources.Resources._1B_On, New Point(10, 164)), _
        New Symbol(My.Resources.Resources.SET_Off, My.Resources.Resources.SET_On, New Point(213, 198)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._1I_Off, My.Resources.Resources._1I_On, New Point(33, 164)), _
        New Symbol(My.Resources.Resources._1J_Off, My.Resources.Resources._1J_On, New Point(33, 164)), _
        Nothing, _
        New Symbol(My.Resources.Resources._1I_Off, My.Resources.Resources._1I_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1J_Off, My.Resources.Resources._1J_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1I_Off, My.Resources.Resources._1I_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1J_Off, My.Resources.Resources._1J_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1J_Off, My.Resources.Resources._1J_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._1I_Off, My.Resources.Resources._1I_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._6D_Off, My.Resources.Resources._6D_On, New Point(187, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.FAST_Off, My.Resources.Resources.FAST_On, New Point(129, 182)), _
        Nothing, _
        New Symbol(My.Resources.Resources._6D_Off, My.Resources.Resources._6D_On, New Point(110, 109)), _
        New Symbol(My.Resources.Resources._1I_Off, My.Resources.Resources._1I_On, New Point(10, 164)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._6D_Off, My.Resources.Resources._6D_On, New Point(152, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.H_Off, My.Resources.Resources.H_On, New Point(155, 87)), _
        New Symbol(My.Resources.Resources._6D_Off, My.Resources.Resources._6D_On, New Point(79, 109)), _
        New Symbol(My.Resources.Resources._6D_Off, My.Resources.Resources._6D_On, New Point(37, 109)), _
        New Symbol(My.Resources.Resources._6D_Off, My.Resources.Resources._6D_On, New Point(7, 109)), _
        New Symbol(My.Resources.Resources.BAT2_Off, My.Resources.Resources.BAT2_On, New Point(7, 89)), _
        New Symbol(My.Resources.Resources._1J_Off, My.Resources.Resources._1J_On, New Point(10, 164)), _
        New Symbol(My.Resources.Resources.IMPULSE_Off, My.Resources.Resources.IMPULSE_On, New Point(163, 198)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._1H_Off, My.Resources.Resources._1H_On, New Point(33, 164)), _
        New Symbol(My.Resources.Resources._1K_Off, My.Resources.Resources._1K_On, New Point(33, 164)), _
        Nothing, _
        New Symbol(My.Resources.Resources._1H_Off, My.Resources.Resources._1H_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1K_Off, My.Resources.Resources._1K_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1H_Off, My.Resources.Resources._1H_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1K_Off, My.Resources.Resources._1K_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1K_Off, My.Resources.Resources._1K_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._1H_Off, My.Resources.Resources._1H_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._6C_Off, My.Resources.Resources._6C_On, New Point(187, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.SLOW_Off, My.Resources.Resources.SLOW_On, New Point(161, 182)), _
        New Symbol(My.Resources.Resources.A_Off, My.Resources.Resources.A_On, New Point(215, 151)), _
        New Symbol(My.Resources.Resources._6C_Off, My.Resources.Resources._6C_On, New Point(110, 109)), _
        New Symbol(My.Resources.Resources._1H_Off, My.Resources.Resources._1H_On, New Point(10, 164)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._6C_Off, My.Resources.Resources._6C_On, New Point(152, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.ALARM_Off, My.Resources.Resources.ALARM_On, New Point(133, 90)), _
        New Symbol(My.Resources.Resources._6C_Off, My.Resources.Resources._6C_On, New Point(79, 109)), _
        New Symbol(My.Resources.Resources._6C_Off, My.Resources.Resources._6C_On, New Point(37, 109)), _
        New Symbol(My.Resources.Resources._6C_Off, My.Resources.Resources._6C_On, New Point(7, 109)), _
        New Symbol(My.Resources.Resources.BAT3_Off, My.Resources.Resources.BAT3_On, New Point(7, 89)), _
        New Symbol(My.Resources.Resources._1K_Off, My.Resources.Resources._1K_On, New Point(10, 164)), _
        New Symbol(My.Resources.Resources.PEAK_Off, My.Resources.Resources.PEAK_On, New Point(129, 199)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._1P_Off, My.Resources.Resources._1P_On, New Point(33, 164)), _
        New Symbol(My.Resources.Resources._1C_Off, My.Resources.Resources._1C_On, New Point(33, 164)), _
        Nothing, _
        New Symbol(My.Resources.Resources._1P_Off, My.Resources.Resources._1P_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1C_Off, My.Resources.Resources._1C_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1P_Off, My.Resources.Resources._1P_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1C_Off, My.Resources.Resources._1C_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1C_Off, My.Resources.Resources._1C_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._1P_Off, My.Resources.Resources._1P_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._6E_Off, My.Resources.Resources._6E_On, New Point(187, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.MEM_Off, My.Resources.Resources.MEM_On, New Point(196, 182)), _
        New Symbol(My.Resources.Resources.C_Off, My.Resources.Resources.C_On, New Point(227, 151)), _
        New Symbol(My.Resources.Resources._6E_Off, My.Resources.Resources._6E_On, New Point(110, 109)), _
        New Symbol(My.Resources.Resources._1P_Off, My.Resources.Resources._1P_On, New Point(10, 164)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._6E_Off, My.Resources.Resources._6E_On, New Point(152, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.Right_Off, My.Resources.Resources.Right_On, New Point(99, 87)), _
        New Symbol(My.Resources.Resources._6E_Off, My.Resources.Resources._6E_On, New Point(79, 109)), _
        New Symbol(My.Resources.Resources._6E_Off, My.Resources.Resources._6E_On, New Point(37, 109)), _
        New Symbol(My.Resources.Resources._6E_Off, My.Resources.Resources._6E_On, New Point(7, 109)), _
        New Symbol(My.Resources.Resources.BAT4_Off, My.Resources.Resources.BAT4_On, New Point(7, 89)), _
        New Symbol(My.Resources.Resources._1C_Off, My.Resources.Resources._1C_On, New Point(10, 164)), _
        New Symbol(My.Resources.Resources.SLM_Off, My.Resources.Resources.SLM_On, New Point(95, 200)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._1G_Off, My.Resources.Resources._1G_On, New Point(33, 164)), _
        New Symbol(My.Resources.Resources._1L_Off, My.Resources.Resources._1L_On, New Point(33, 164)), _
        Nothing, _
        New Symbol(My.Resources.Resources._1G_Off, My.Resources.Resources._1G_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1L_Off, My.Resources.Resources._1L_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1G_Off, My.Resources.Resources._1G_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1L_Off, My.Resources.Resources._1L_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1L_Off, My.Resources.Resources._1L_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._1G_Off, My.Resources.Resources._1G_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._6G_Off, My.Resources.Resources._6G_On, New Point(187, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.UND_Off, My.Resources.Resources.UND_On, New Point(168, 165)), _
        New Symbol(My.Resources.Resources.Z_Off, My.Resources.Resources.Z_On, New Point(238, 151)), _
        New Symbol(My.Resources.Resources._6G_Off, My.Resources.Resources._6G_On, New Point(110, 109)), _
        New Symbol(My.Resources.Resources._1G_Off, My.Resources.Resources._1G_On, New Point(10, 164)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._6G_Off, My.Resources.Resources._6G_On, New Point(152, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.Down_Off, My.Resources.Resources.Down_On, New Point(99, 87)), _
        New Symbol(My.Resources.Resources._6G_Off, My.Resources.Resources._6G_On, New Point(79, 109)), _
        New Symbol(My.Resources.Resources._6G_Off, My.Resources.Resources._6G_On, New Point(37, 109)), _
        New Symbol(My.Resources.Resources._6G_Off, My.Resources.Resources._6G_On, New Point(7, 109)), _
        New Symbol(My.Resources.Resources.APO_Off, My.Resources.Resources.APO_On, New Point(45, 89)), _
        New Symbol(My.Resources.Resources._1L_Off, My.Resources.Resources._1L_On, New Point(10, 164)), _
        New Symbol(My.Resources.Resources.DUR_Off, My.Resources.Resources.DUR_On, New Point(67, 200)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._1O_Off, My.Resources.Resources._1O_On, New Point(33, 164)), _
        New Symbol(My.Resources.Resources._1M_Off, My.Resources.Resources._1M_On, New Point(33, 164)), _
        Nothing, _
        New Symbol(My.Resources.Resources._1O_Off, My.Resources.Resources._1O_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1M_Off, My.Resources.Resources._1M_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1O_Off, My.Resources.Resources._1O_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1M_Off, My.Resources.Resources._1M_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1M_Off, My.Resources.Resources._1M_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._1O_Off, My.Resources.Resources._1O_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._6B_Off, My.Resources.Resources._6B_On, New Point(187, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.REC_Off, My.Resources.Resources.REC_On, New Point(201, 165)), _
        New Symbol(My.Resources.Resources.dB_Off, My.Resources.Resources.dB_On, New Point(220, 134)), _
        New Symbol(My.Resources.Resources._6B_Off, My.Resources.Resources._6B_On, New Point(110, 109)), _
        New Symbol(My.Resources.Resources._1O_Off, My.Resources.Resources._1O_On, New Point(10, 164)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._6B_Off, My.Resources.Resources._6B_On, New Point(152, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.Up_Off, My.Resources.Resources.Up_On, New Point(99, 87)), _
        New Symbol(My.Resources.Resources._6B_Off, My.Resources.Resources._6B_On, New Point(79, 109)), _
        New Symbol(My.Resources.Resources._6B_Off, My.Resources.Resources._6B_On, New Point(37, 109)), _
        New Symbol(My.Resources.Resources._6B_Off, My.Resources.Resources._6B_On, New Point(7, 109)), _
        New Symbol(My.Resources.Resources.Pause_Off, My.Resources.Resources.Pause_On, New Point(66, 90)), _
        New Symbol(My.Resources.Resources._1M_Off, My.Resources.Resources._1M_On, New Point(10, 164)), _
        New Symbol(My.Resources.Resources.END_Off, My.Resources.Resources.END_On, New Point(40, 200)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._1N_Off, My.Resources.Resources._1N_On, New Point(33, 164)), _
        New Symbol(My.Resources.Resources._1D_Off, My.Resources.Resources._1D_On, New Point(33, 164)), _
        Nothing, _
        New Symbol(My.Resources.Resources._1N_Off, My.Resources.Resources._1N_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1D_Off, My.Resources.Resources._1D_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1N_Off, My.Resources.Resources._1N_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1D_Off, My.Resources.Resources._1D_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1D_Off, My.Resources.Resources._1D_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._1N_Off, My.Resources.Resources._1N_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._6F_Off, My.Resources.Resources._6F_On, New Point(187, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.Percentage_Off, My.Resources.Resources.Percentage_On, New Point(223, 109)), _
        New Symbol(My.Resources.Resources._6F_Off, My.Resources.Resources._6F_On, New Point(110, 109)), _
        New Symbol(My.Resources.Resources._1N_Off, My.Resources.Resources._1N_On, New Point(10, 164)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._6F_Off, My.Resources.Resources._6F_On, New Point(152, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.Left_Off, My.Resources.Resources.Left_On, New Point(99, 87)), _
        New Symbol(My.Resources.Resources._6F_Off, My.Resources.Resources._6F_On, New Point(79, 109)), _
        New Symbol(My.Resources.Resources._6F_Off, My.Resources.Resources._6F_On, New Point(37, 109)), _
        New Symbol(My.Resources.Resources._6F_Off, My.Resources.Resources._6F_On, New Point(7, 109)), _
        New Symbol(My.Resources.Resources.Stop_Off, My.Resources.Resources.Stop_On, New Point(81, 92)), _
        New Symbol(My.Resources.Resources._1D_Off, My.Resources.Resources._1D_On, New Point(10, 164)), _
        New Symbol(My.Resources.Resources.BEG_Off, My.Resources.Resources.BEG_On, New Point(12, 200)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._1F_Off, My.Resources.Resources._1F_On, New Point(33, 164)), _
        New Symbol(My.Resources.Resources._1E_Off, My.Resources.Resources._1E_On, New Point(33, 164)), _
        Nothing, _
        New Symbol(My.Resources.Resources._1F_Off, My.Resources.Resources._1F_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1E_Off, My.Resources.Resources._1E_On, New Point(79, 164)), _
        New Symbol(My.Resources.Resources._1F_Off, My.Resources.Resources._1F_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1E_Off, My.Resources.Resources._1E_On, New Point(56, 164)), _
        New Symbol(My.Resources.Resources._1E_Off, My.Resources.Resources._1E_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._1F_Off, My.Resources.Resources._1F_On, New Point(102, 164)), _
        New Symbol(My.Resources.Resources._6A_Off, My.Resources.Resources._6A_On, New Point(187, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.USB_Off, My.Resources.Resources.USB_On, New Point(212, 90)), _
        New Symbol(My.Resources.Resources._6A_Off, My.Resources.Resources._6A_On, New Point(110, 109)), _
        New Symbol(My.Resources.Resources._1F_Off, My.Resources.Resources._1F_On, New Point(10, 164)), _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources._6A_Off, My.Resources.Resources._6A_On, New Point(152, 109)), _
        Nothing, _
        Nothing, _
        Nothing, _
        New Symbol(My.Resources.Resources.L_Off, My.Resources.Resources.L_On, New Point(190, 87)), _
        New Symbol(My.Resources.Resources._6A_Off, My.Resources.Resources._6A_On, New Point(79, 109)), _
        New Symbol(My.Resources.Resources._6A_Off, My.Resources.Resources._6A_On, New Point(37, 109)), _
        New Symbol(My.Resources.Resources._6A_Off, My.Resources.Resources._6A_On, New Point(7, 109)), _
        Nothing, _
        New Symbol(My.Resources.Resources._1E_Off, My.Resources.Resources._1E_On, New Point(10, 164)) _
    }



#End Region

#End Region

#Region "Const Value for Image File of Button"

    ''' <summary>
    ''' Opaque white (R, G and B all 255), a third key colour alongside the meter and LCD ones;
    ''' Shared ReadOnly, so it is set once during shared initialisation.
    ''' </summary>
    Public Shared ReadOnly TransparentCOLOR_BUTTON As Color = Color.FromArgb(&HFF, &HFF, &HFF)

    ''' <summary>
    ''' New Symbol(9) gives an upper bound of 9, so the initialiser must list exactly ten entries or
    ''' compilation fails. The order is 0 POWER, 1 SET, 2 REC, 3 ENTER, 4 STOP, 5 UP, 6 DOWN, 7 GO,
    ''' 8 LEFT, 9 RIGHT. Each entry pairs a KeyUp and a KeyDown image with a position, with x from
    ''' 284 to 451 and y from 18 to 246. ReadOnly fixes only the array reference, so elements can
    ''' still be replaced. Because the array is Shared, it and its images are common to every
    ''' MainForm instance.
    ''' </summary>
    Public Shared ReadOnly ButtonImage As Symbol() = New Symbol(9) { _
        New Symbol(My.Resources.Resources.POWER_KeyUp, My.Resources.Resources.POWER_KeyDown, New Point(284, 18)), _
        New Symbol(My.Resources.Resources.SET_KeyUp, My.Resources.Resources.SET_KeyDown, New Point(451, 246)), _
        New Symbol(My.Resources.Resources.REC_KeyUp, My.Resources.Resources.REC_KeyDown, New Point(451, 18)), _
        New Symbol(My.Resources.Resources.ENTER_KeyUp, My.Resources.Resources.ENTER_KeyDown, New Point(372, 117)), _
        New Symbol(My.Resources.Resources.STOP_KeyUp, My.Resources.Resources.STOP_KeyDown, New Point(368, 246)), _
        New Symbol(My.Resources.Resources.UP_KeyUp, My.Resources.Resources.UP_KeyDown, New Point(364, 59)), _
        New Symbol(My.Resources.Resources.DOWN_KeyUp, My.Resources.Resources.DOWN_KeyDown, New Point(364, 188)), _
        New Symbol(My.Resources.Resources.GO_KeyUp, My.Resources.Resources.GO_KeyDown, New Point(284, 246)), _
        New Symbol(My.Resources.Resources.LEFT_KeyUp, My.Resources.Resources.LEFT_KeyDown, New Point(314, 108)), _
        New Symbol(My.Resources.Resources.RIGHT_KeyUp, My.Resources.Resources.RIGHT_KeyDown, New Point(443, 108)) _
    }

#End Region



End Class
