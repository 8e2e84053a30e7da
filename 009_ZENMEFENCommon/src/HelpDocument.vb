''' <summary>
''' Holds a help link and its display title as a pair. The constructor takes the link first and the
''' title second and stores both through the public properties.
''' </summary>
Public Class HelpDocument
   Private m_Title As String
   Private m_HelpLink As String

   Public Property Title() As String
      Get
         Return m_Title
      End Get
      Set(ByVal Value As String)
         m_Title = Value
      End Set
   End Property

   Public Property HelpLink() As String
      Get
         Return m_HelpLink
      End Get
      Set(ByVal Value As String)
         m_HelpLink = Value
      End Set
   End Property
   Private zz_mLastError As String = "Success"

   Public Sub New(ByVal sHelpLink As String, ByVal sHelpTitle As String)

      Me.HelpLink = sHelpLink
      Me.Title = sHelpTitle

   End Sub

End Class
