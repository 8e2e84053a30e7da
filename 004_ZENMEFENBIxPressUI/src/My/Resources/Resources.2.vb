Namespace My.Resources

  ''' <summary>
  ''' Texts the code reads as My.Resources.Strings.*
  ''' </summary>
  Friend Class Strings

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend Shared ReadOnly Property DefaultAppLogFile() As String
      Get
        Return Resources.ResourceManager.GetString("DefaultAppLogFile", Resources.Culture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend Shared ReadOnly Property DefaultPackageValidationText() As String
      Get
        Return Resources.ResourceManager.GetString("DefaultPackageValidationText", Resources.Culture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend Shared ReadOnly Property DefaultPackageValidationText2() As String
      Get
        Return Resources.ResourceManager.GetString("DefaultPackageValidationText2", Resources.Culture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend Shared ReadOnly Property DefaultLogEntryDateHeading() As String
      Get
        Return Resources.ResourceManager.GetString("DefaultLogEntryDateHeading", Resources.Culture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend Shared ReadOnly Property DefaultEndingBrackets() As String
      Get
        Return Resources.ResourceManager.GetString("DefaultEndingBrackets", Resources.Culture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend Shared ReadOnly Property DefaultValidationErrorWarningsHeading() As String
      Get
        Return Resources.ResourceManager.GetString("DefaultValidationErrorWarningsHeading", Resources.Culture)
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Texts the code reads as My.Resources.BIxPressUI.*
  ''' </summary>
  Friend Class BIxPressUI

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property String4() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property String5() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property String6() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property String11() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property String12() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property String13() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  The package file extension the item selector lists.
    '</summary>
    Friend Shared ReadOnly Property StringEx() As String
      Get
        Return "dtsx"
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Texts the code reads as My.Resources.CommonFiles.*
  ''' </summary>
  Friend Class CommonFiles

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend Shared ReadOnly Property PROJECT_EXT() As String
      Get
        Return Resources.ResourceManager.GetString("PROJECT_EXT", Resources.Culture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend Shared ReadOnly Property SOLUTION_EXT() As String
      Get
        Return Resources.ResourceManager.GetString("SOLUTION_EXT", Resources.Culture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend Shared ReadOnly Property PROJECT_DEFAULTMSDB() As String
      Get
        Return Resources.ResourceManager.GetString("PROJECT_DEFAULTMSDB", Resources.Culture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend Shared ReadOnly Property PROJECT_DEFAULTSSISSTORE() As String
      Get
        Return Resources.ResourceManager.GetString("PROJECT_DEFAULTSSISSTORE", Resources.Culture)
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Texts the code reads as My.Resources.AutoGen.*
  ''' </summary>
  Friend Class AutoGen

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetConnectionString() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetDeleteCommand_CommandText() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetDeleteCommand_Parameters() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetDeleteCommand_Parameters12() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetDeleteCommand_Parameters16() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetDeleteCommand_Parameters20() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetDeleteCommand_Parameters4() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetDeleteCommand_Parameters8() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetFillCommand_CommandText() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetInsertCommand_CommandText() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetInsertCommand_Parameters() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetInsertCommand_Parameters12() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetInsertCommand_Parameters16() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetInsertCommand_Parameters20() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetInsertCommand_Parameters4() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetInsertCommand_Parameters8() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetNullExceptionMessage() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetNullExceptionMessage1() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetNullExceptionMessage2() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetTableMapping_a() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetTableMapping_b() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetTableMapping_c() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetTableMapping_d() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetTableMapping_e() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetTableMapping_f() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetTableMapping_g() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetTableMapping_h() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend Shared ReadOnly Property SSISOpsAlertListDataSetUpdateCommand_CommandText() As String
      Get
        Return String.Empty
      End Get
    End Property

  End Class

End Namespace
