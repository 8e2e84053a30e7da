''' <summary>
''' Each member is a distinct power of two, so several object types combine with Or and are tested
''' with And; Unknown takes bit 1, so zero names no member.
''' </summary>
<Flags>
Public Enum enumSnippetObjectType
  Unknown = 1
  SnippetPackage = 2
  SnippetTask = 4
  SnippetConnection = 8
  SnippetVariable = 16
  SnippetEventHandler = 32
  SnippetLogProvider = 64
  SnippetExpression = 128
  SnippetPrecedenceConstraint = 256
  SnippetProperty = 512
  Snippet = 1024
  SnippetCode = 2048
  SnippetCodeParameter = 4096
  SnippetCodeSection = 8192
  SnippetAssemblyRef = 16384
End Enum

<Flags>
Public Enum enumSnippetParameterBindingType
  ''' <summary>
  ''' Binding kinds combine the same way: Variable Or Constant gives 18.
  ''' </summary>
  Unknown = 1
  Variable = 2
  Connection = 4
  ConnectionProperty = 8
  Constant = 16
End Enum

''' <summary>
''' Members take 0, 1 and 2 in order, so Unknown is the default of an unset field.
''' </summary>
Public Enum enumSnippetParameterDirection
  Unknown
  Input
  Output
End Enum

Public Enum enumSnippetCodeSection
  SectionFileHeader
  SectionImports
  SectionMainProc
  SectionHelperProcs
  SectionHelperClasses
End Enum

<Flags>
Public Enum enumSnippetParameterValidationType
  ''' <summary>
  ''' None is bit 1, not 0, so it can be set alongside other checks.
  ''' </summary>
  None = 1
  Equal = 2
  NotEqual = 4
  Between = 8
  GreaterThan = 16
  LessThan = 32
  StartsWith = 64
  EndsWith = 128
  Contains = 256
  NotContains = 512
  [Like] = 1024
  NotLike = 2048
  [RegX] = 4096
  NotBetween = 8192
End Enum

Public Enum enumFlowType
  Unknown
  ControlFlow
  EventHandler
  Package
End Enum

Public Enum enumSnippetType
  Unknown
  ControlFlow
  DataFlow
  Package
  ''' <summary>
  ''' A snippet read from a file (004 SnippetBrowser reloads it on each selection).
  ''' </summary>
  Physical
End Enum
