''' <summary>
''' Keeps a set of search-filter checkboxes in step with boolean settings stored through the XML
''' helper. Each checkbox handler writes its own setting key as soon as the box changes, and logs
''' the new value only in debug mode. On load, each setting that reads true ticks its box. Setting
''' Checked raises CheckedChanged when the state actually changes, so each restored value flows back
''' through its handler and is written again under the same key. The OK button only closes the form,
''' because every change has already been stored by then.
''' </summary>
Public Class SearchFilters
    ''' <summary>
    ''' One instance is shared by every handler and by the load routine, so all reads and writes of
    ''' filter settings go through it.
    ''' </summary>
    Dim xml As New MameCommander.XML
    Dim log As New MameCommander.Logger

    Private Sub Check_ROM_NoClone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_ROM_NoClone.CheckedChanged
        If Check_ROM_NoClone.Checked = True Then
            ' The stored value follows each toggle right away rather than waiting for OK, so
            ' closing the form by any route keeps what was chosen.
            xml.Write_Setting("Rom_NoClone", True)
        Else
            xml.Write_Setting("Rom_NoClone", False)
        End If

        ' Per-change logging depends on the debug flag, unlike the two load messages, which are
        ' always written.
        If MameCommander.Logger.Setup.Debug_Mode = True Then
            log.Log_Data("Rom_NoClone = " & Check_ROM_NoClone.Checked)
        End If
    End Sub

    Private Sub Check_ROM_NoBios_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_ROM_NoBios.CheckedChanged
        If Check_ROM_NoBios.Checked = True Then
            xml.Write_Setting("Rom_NoBios", True)
        Else
            xml.Write_Setting("Rom_NoBios", False)
        End If

        If MameCommander.Logger.Setup.Debug_Mode = True Then
            log.Log_Data("Rom_NoBios = " & Check_ROM_NoBios.Checked)
        End If
    End Sub

    Private Sub Check_ROM_Mechanical_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_ROM_NoMechanical.CheckedChanged
        If Check_ROM_NoMechanical.Checked = True Then
            xml.Write_Setting("Rom_NoMechanical", True)
        Else
            xml.Write_Setting("Rom_NoMechanical", False)
        End If

        If MameCommander.Logger.Setup.Debug_Mode = True Then
            log.Log_Data("Rom_NoMechanical = " & Check_ROM_NoMechanical.Checked)
        End If
    End Sub

    Private Sub Check_Driver_NoImperfect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_Driver_NoImperfect.CheckedChanged
        If Check_Driver_NoImperfect.Checked = True Then
            xml.Write_Setting("Driver_NoImperfect", True)
        Else
            xml.Write_Setting("Driver_NoImperfect", False)
        End If

        If MameCommander.Logger.Setup.Debug_Mode = True Then
            log.Log_Data("Driver_NoImperfect = " & Check_Driver_NoImperfect.Checked)
        End If
    End Sub

    Private Sub Check_Driver_NoPreliminary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_Driver_NoPreliminary.CheckedChanged
        If Check_Driver_NoPreliminary.Checked = True Then
            xml.Write_Setting("Driver_NoPreliminary", True)
        Else
            xml.Write_Setting("Driver_NoPreliminary", False)
        End If

        If MameCommander.Logger.Setup.Debug_Mode = True Then
            log.Log_Data("Driver_NoPreliminary = " & Check_Driver_NoPreliminary.Checked)
        End If
    End Sub

    Private Sub Check_Status_NoImperfect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_Status_NoImperfect.CheckedChanged
        If Check_Status_NoImperfect.Checked = True Then
            xml.Write_Setting("Status_NoImperfect", True)
        Else
            xml.Write_Setting("Status_NoImperfect", False)
        End If

        If MameCommander.Logger.Setup.Debug_Mode = True Then
            log.Log_Data("Satus_NoImperfect = " & Check_Status_NoImperfect.Checked)
        End If
    End Sub

    Private Sub Check_Status_NoPreliminary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_Status_NoPreliminary.CheckedChanged
        If Check_Status_NoPreliminary.Checked = True Then
            xml.Write_Setting("Status_NoPreliminary", True)
        Else
            xml.Write_Setting("Status_NoPreliminary", False)
        End If

        If MameCommander.Logger.Setup.Debug_Mode = True Then
            log.Log_Data("Status_NoPreliminary = " & Check_Status_NoPreliminary.Checked)
        End If
    End Sub

    Private Sub Check_Only_GameEx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_Only_GameEx.CheckedChanged
        If Check_Only_GameEx.Checked = True Then
            ' The key is Rom_OnlyGameEx rather than a name matching the checkbox; the load routine
            ' reads this same key, so both places must change together.
            xml.Write_Setting("Rom_OnlyGameEx", True)
        Else
            xml.Write_Setting("Rom_OnlyGameEx", False)
        End If

        If MameCommander.Logger.Setup.Debug_Mode = True Then
            log.Log_Data("Rom_OnlyGameEx = " & Check_Only_GameEx.Checked)
        End If
    End Sub

    Private Sub SearchFilters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The load handler only ever sets boxes to checked; it never clears one.
        log.Log_Data("Loading filter settings from XML...")

        ' Only a true reading changes a box. A false or other result leaves the box in its
        ' designer state, so this routine restores ticks but never removes one.
        If xml.Read_Setting_Bool("Rom_NoClone") = True Then
            ' If the box was unchecked, this assignment raises CheckedChanged. The handler then
            ' writes True back under Rom_NoClone and, in debug mode, logs it, so loading may
            ' produce log lines and writes.
            Check_ROM_NoClone.Checked = True
        End If

        If xml.Read_Setting_Bool("Rom_NoBios") = True Then
            Check_ROM_NoBios.Checked = True
        End If

        If xml.Read_Setting_Bool("Rom_NoMechanical") = True Then
            Check_ROM_NoMechanical.Checked = True
        End If

        If xml.Read_Setting_Bool("Driver_NoImperfect") = True Then
            Check_Driver_NoImperfect.Checked = True
        End If

        If xml.Read_Setting_Bool("Driver_NoPreliminary") = True Then
            Check_Driver_NoPreliminary.Checked = True
        End If

        If xml.Read_Setting_Bool("Status_NoImperfect") = True Then
            Check_Status_NoImperfect.Checked = True
        End If

        If xml.Read_Setting_Bool("Status_NoPreliminary") = True Then
            Check_Status_NoPreliminary.Checked = True
        End If

        If xml.Read_Setting_Bool("Rom_OnlyGameEx") = True Then
            Check_Only_GameEx.Checked = True
        End If

        ' This message is logged after the last box is set, whether or not any setting read true.
        log.Log_Data("Filter setting loaded OK!")
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        ' No settings are saved here, since each checkbox handler has already written its own
        ' value on every change.
        Me.Close()
    End Sub
End Class
