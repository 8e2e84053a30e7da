' Exposes embedded template texts as read-only string properties, each getter returning one entry
' of My.Resources. Nothing is cached or transformed here: every read goes through the generated
' resource accessor. The text returned is whatever the resource file held at build time, so
' changes to a template belong in that resource, not in this module. The templates come in VB and
' C# pairs where both exist, grouped into transform code, notification and audit script code, and
' pieces of script task and script component projects.
Imports ZENMEFEN.Common

Public Module ResourceHelper

    ' *-*-*-*-*-*-*-*-*-*-*-*-*-*
    '
    '   CODE TRANSFORM TEMPLATES
    '
    ' *-*-*-*-*-*-*-*-*-*-*-*-*-*
    Public ReadOnly Property Code_Transform_VB() As String
        Get
            ' The VB and CS properties of a pair read separate resources, so a template change
            ' must be made in both.
            Return My.Resources.Code_Transform_VB
        End Get
    End Property

    Public ReadOnly Property Code_Transform_CS() As String
        Get
            Return My.Resources.Code_Transform_CS
        End Get
    End Property

    ''' <summary>
    ''' Only a C# version of the script helper is exposed here.
    ''' </summary>
    Public ReadOnly Property Code_Script_Helper_CS() As String
        Get
            Return My.Resources.Code_Script_Helper_CS
        End Get
    End Property


    ' *-*-*-*-*-*-*-*-*-*-*-*-*-*-*-*
    ' *-*    CODE TEMPLATES        *-*
    ' *-*-*-*-*-*-*-*-*-*-*-*-*-*-*-*
    Public ReadOnly Property SSISOpsNotify_SendAlert_VB() As String
        Get
            ' Notification script templates for sending an alert, shared code and updating the
            ' alert list, each in VB and C#.
            Return My.Resources.SSISOpsNotify_SendAlert_VB
        End Get
    End Property

    Public ReadOnly Property SSISOpsNotify_SendAlert_CS() As String
        Get
            Return My.Resources.SSISOpsNotify_SendAlert_CS
        End Get
    End Property

    Public ReadOnly Property SSISOpsNotify_Common_VB() As String
        Get
            Return My.Resources.SSISOpsNotify_Common_VB
        End Get
    End Property

    Public ReadOnly Property SSISOpsNotify_Common_CS() As String
        Get
            Return My.Resources.SSISOpsNotify_Common_CS
        End Get
    End Property

    Public ReadOnly Property SSISOpsNotify_UpdateAlertList_VB() As String
        Get
            Return My.Resources.SSISOpsNotify_UpdateAlertList_VB
        End Get
    End Property

    Public ReadOnly Property SSISOpsNotify_UpdateAlertList_CS() As String
        Get
            Return My.Resources.SSISOpsNotify_UpdateAlertList_CS
        End Get
    End Property


    ''' <summary>
    ''' The audit template here covers only the OnPreExecute event.
    ''' </summary>
    Public ReadOnly Property SSISOpsAudit_OnPreExecute_VB() As String
        Get
            Return My.Resources.SSISOpsAudit_OnPreExecute_VB
        End Get
    End Property

    Public ReadOnly Property SSISOpsAudit_OnPreExecute_CS() As String
        Get
            Return My.Resources.SSISOpsAudit_OnPreExecute_CS
        End Get
    End Property

    ''' <summary>
    ''' These return whole project texts for a script task and a script component. The numbered
    ''' ScriptComponent properties below each return one further resource.
    ''' </summary>
    Public ReadOnly Property ScriptTaskProject() As String
        Get
            Return My.Resources.ScriptTaskProject
        End Get
    End Property

    Public ReadOnly Property ScriptComponentProject() As String
        Get
            Return My.Resources.ScriptComponentProject
        End Get
    End Property

    ''' <summary>
    ''' The digit after the language orders the pieces within that language only. It does not line
    ''' the two languages up: C# piece 1 is ScriptMain, while the VB ScriptMain is piece 9.
    ''' </summary>
    Public ReadOnly Property ScriptComponent_CS_1_ScriptMain() As String
        Get
            Return My.Resources.ScriptComponent_CS_1_ScriptMain
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_CS_2_Resources() As String
        Get
            Return My.Resources.ScriptComponent_CS_2_Resources
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_CS_3_Settings_Designer() As String
        Get
            Return My.Resources.ScriptComponent_CS_3_Settings_Designer
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_CS_4_Settings_Settings() As String
        Get
            Return My.Resources.ScriptComponent_CS_4_Settings_Settings
        End Get
    End Property

    ''' <summary>
    ''' The project file is piece 5 in C# and piece 3 in VB, so pair the languages by name, not by
    ''' number.
    ''' </summary>
    Public ReadOnly Property ScriptComponent_CS_5_ProjectFile() As String
        Get
            Return My.Resources.ScriptComponent_CS_5_ProjectFile
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_CS_6_Resource_Designer() As String
        Get
            Return My.Resources.ScriptComponent_CS_6_Resource_Designer
        End Get
    End Property

    ''' <summary>
    ''' Both languages have BufferWrapper and ComponentWrapper pieces: C# at 7 and 9, VB at 5 and 7.
    ''' </summary>
    Public ReadOnly Property ScriptComponent_CS_7_BufferWrapper() As String
        Get
            Return My.Resources.ScriptComponent_CS_7_BufferWrapper
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_CS_8_AssemblyInfo() As String
        Get
            Return My.Resources.ScriptComponent_CS_8_AssemblyInfo
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_CS_9_ComponentWrapper() As String
        Get
            Return My.Resources.ScriptComponent_CS_9_ComponentWrapper
        End Get
    End Property

    ''' <summary>
    ''' The nine VB pieces match the nine C# ones by name, from the Settings designer through
    ''' ScriptMain.
    ''' </summary>
    Public ReadOnly Property ScriptComponent_VB_1_Settings_Designer() As String
        Get
            Return My.Resources.ScriptComponent_VB_1_Settings_Designer
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_VB_2_AssemblyInfo() As String
        Get
            Return My.Resources.ScriptComponent_VB_2_AssemblyInfo
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_VB_3_ProjectFile() As String
        Get
            Return My.Resources.ScriptComponent_VB_3_ProjectFile
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_VB_4_Settings_Settings() As String
        Get
            Return My.Resources.ScriptComponent_VB_4_Settings_Settings
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_VB_5_BufferWrapper() As String
        Get
            Return My.Resources.ScriptComponent_VB_5_BufferWrapper
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_VB_6_Resource_Designer() As String
        Get
            Return My.Resources.ScriptComponent_VB_6_Resource_Designer
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_VB_7_ComponentWrapper() As String
        Get
            Return My.Resources.ScriptComponent_VB_7_ComponentWrapper
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_VB_8_Resources() As String
        Get
            Return My.Resources.ScriptComponent_VB_8_Resources
        End Get
    End Property

    Public ReadOnly Property ScriptComponent_VB_9_ScriptMain() As String
        Get
            Return My.Resources.ScriptComponent_VB_9_ScriptMain
        End Get
    End Property

End Module
