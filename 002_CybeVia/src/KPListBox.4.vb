' Settings of KPListBox that the host forms set and read (same meanings as on KPListBoxText).
Partial Public Class KPListBox

    Private ValidGotFocus As Boolean
    Private ValidTextbox As Boolean
    Private ClickFocus As Boolean
    Private SpaceDown As Boolean
    ''' <summary>
    ''' Unlike the settings below, this is a public field, so hosts write it directly and nothing
    ''' runs when it changes.
    ''' </summary>
    Public StopValidListAfterEnter As Boolean
    Private mySeries As TextSeriesType
    Private myCategory As TextCategoryType
    Private myTextListLocked As TextListLocked
    Private myTextListValid As TextListValid
    ''' <summary>
    ''' These start as empty strings, so TextListBefore and TextGridListName return "" rather than
    ''' Nothing until a host assigns them.
    ''' </summary>
    Private MyTextListBefore As String = ""
    Private MyGridListName As String = ""
    ''' <summary>
    ''' ListBinMC_CodeAllocate returns 201, ListParameterGrpCode_CodeAllocate returns -1, and
    ''' BlockMasterType_CodeAllocate returns 0 for a host that never sets them.
    ''' </summary>
    Private ListBinMCCode As Long = 201
    Private BlockMasterType As Long = 0
    Private ListParameterGrpCode As Long = -1

    ''' <summary>
    ''' Reads and writes TextBox1.Text itself. Setting it to a different value raises TextBox1's
    ''' TextChanged, just as typing does.
    ''' </summary>
    Public Property TextControl() As String
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Passes straight through to ListBox1.Height. While the ListBox's IntegralHeight is on, which
    ''' is its default, the height is rounded to whole items, so a read after a set can return less
    ''' than was set.
    ''' </summary>
    Public Property TextListHeight() As Integer
        Get
            Return ListBox1.Height
        End Get
        Set(ByVal value As Integer)
            ListBox1.Height = value
        End Set
    End Property

    Public Property TextListBefore() As String
        Get
            Return MyTextListBefore
        End Get
        Set(ByVal value As String)
            MyTextListBefore = value
        End Set
    End Property

    Public Property TextGridListName() As String
        Get
            Return MyGridListName
        End Get
        Set(ByVal value As String)
            MyGridListName = value
        End Set
    End Property

    ''' <summary>
    ''' This setter and the ones that follow only store the value in a backing field, with no check
    ''' or event, so a change does not refresh the list by itself.
    ''' </summary>
    Public Property TextListLocked() As TextListLocked
        Get
            Return myTextListLocked
        End Get
        Set(ByVal value As TextListLocked)
            myTextListLocked = value
        End Set
    End Property

    Public Property TextListValid() As TextListValid
        Get
            Return myTextListValid
        End Get
        Set(ByVal value As TextListValid)
            myTextListValid = value
        End Set
    End Property

    Public Property ListTextCategoryType() As TextCategoryType
        Get
            Return myCategory
        End Get
        Set(ByVal value As TextCategoryType)
            myCategory = value
        End Set
    End Property

    Public Property ListTextSeriesType() As TextSeriesType
        Get
            Return mySeries
        End Get
        Set(ByVal value As TextSeriesType)
            mySeries = value
        End Set
    End Property

    Public Property ListBinMC_CodeAllocate() As Long
        Get
            Return ListBinMCCode
        End Get
        Set(ByVal value As Long)
            ListBinMCCode = value
        End Set
    End Property

    Public Property BlockMasterType_CodeAllocate() As Long
        Get
            Return BlockMasterType
        End Get
        Set(ByVal value As Long)
            BlockMasterType = value
        End Set
    End Property

    Public Property ListParameterGrpCode_CodeAllocate() As Long
        Get
            Return ListParameterGrpCode
        End Get
        Set(ByVal value As Long)
            ListParameterGrpCode = value
        End Set
    End Property

End Class
