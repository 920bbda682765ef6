''' <summary>
''' Class for a single bookmark.
''' </summary>
Public Class clsBookmarkData
   ''' <summary>
   ''' Plain public fields with no checks, so any Integer, including zero or negatives, can be
   ''' stored; each starts at 0.
   ''' </summary>
   Public iPage As Integer
   Public iBookmark As Integer
   Public iDummy As Integer
End Class

''' <summary>
''' Class to hold data about a PDF document.
''' </summary>
Public Class clsDocumentInfo
   ''' <summary>
   ''' Strings start as Nothing, the Integer at 0 and the Boolean at False until set; no property
   ''' validates or trims what it stores.
   ''' </summary>
   Private m_strDocTitle As String
   Private m_strFilename As String
   Private m_strP As String
   ''' <summary>
   ''' The page count is held as text, so callers needing a number must parse it themselves; empty
   ''' or non-numeric text passes through unchanged.
   ''' </summary>
   Private m_strNumPages As String
   Private m_strAuthor As String
   Private m_strSubject As String
   Private m_strIndex As String
   Private m_strNodeKey As String
   ''' <summary>
   ''' Nothing ties this to the page count, so keeping it within the document's page range is up to
   ''' the caller.
   ''' </summary>
   Private m_intPageOnePos As Integer
   ''' <summary>
   ''' Defaults to False, so a document whose flag was never set reads as not allowing copying.
   ''' </summary>
   Private m_boolCopyAllowed As Boolean

   ''' <summary>
   ''' Friend access limits reading and changing this data to code in the same assembly.
   ''' </summary>
   Friend Property DocTitle() As String
      Get
         Return m_strDocTitle
      End Get
      Set(ByVal Value As String)
         m_strDocTitle = Value
      End Set
   End Property


   Friend Property DocFilename() As String
      Get
         Return m_strFilename
      End Get
      Set(ByVal Value As String)
         m_strFilename = Value
      End Set
   End Property


   Friend Property DocP() As String
      Get
         Return m_strP
      End Get
      Set(ByVal Value As String)
         m_strP = Value
      End Set
   End Property


   Friend Property DocAuthor() As String
      Get
         Return m_strAuthor
      End Get
      Set(ByVal Value As String)
         m_strAuthor = Value
      End Set
   End Property


   Friend Property DocSubject() As String
      Get
         Return m_strSubject
      End Get
      Set(ByVal Value As String)
         m_strSubject = Value
      End Set
   End Property


   Friend Property DocIndex() As String
      Get
         Return m_strIndex
      End Get
      Set(ByVal Value As String)
         m_strIndex = Value
      End Set
   End Property


   Friend Property DocNumPages() As String
      Get
         Return m_strNumPages
      End Get
      Set(ByVal Value As String)
         m_strNumPages = Value
      End Set
   End Property

   Friend Property DocNodeKey() As String
      Get
         Return m_strNodeKey
      End Get
      Set(ByVal Value As String)
         m_strNodeKey = Value
      End Set
   End Property

   ''' <summary>
   ''' The physical page on which printed page one stands.
   ''' </summary>
   Friend Property DocPageOnePos() As Integer
      Get
         Return m_intPageOnePos
      End Get
      Set(ByVal Value As Integer)
         m_intPageOnePos = Value
      End Set
   End Property

   Friend Property DocCopyAllowed() As Boolean
      Get
         Return m_boolCopyAllowed
      End Get
      Set(ByVal Value As Boolean)
         m_boolCopyAllowed = Value
      End Set
   End Property

End Class
