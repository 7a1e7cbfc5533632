''' <summary>
''' Builds and hands out fixed lists of numbers, each held in an EmojiGroup whose Type and
''' comma-separated Code are set by a private init routine. Nothing is built at construction.
''' SetEmojiGroup builds one group when asked, and GetEmojiGroup builds a group and then returns it.
''' Picker categories are not groups themselves, so callers map a category through TableGroupOf to
''' the table type that GetEmojiGroup accepts. GetEmojiCode reads only the default group and relies
''' on an earlier build of it.
''' </summary>
Public Class EmojiGroupManager
    ''' <summary>
    ''' Builds nothing, so every group field stays Nothing until SetEmojiGroup or GetEmojiGroup runs
    ''' for its type.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Holds the most recently built default group. Each build assigns a new instance, so
    ''' references handed out earlier keep the older object.
    ''' </summary>
    Private m_nlDefault As EmojiGroup
    Private m_nlPerson As EmojiGroup
    Private m_nlFood As EmojiGroup
    Private m_nlSport As EmojiGroup
    Private m_nlHoliday As EmojiGroup
    Private m_nlSun As EmojiGroup
    Private m_nlSnow As EmojiGroup
    Private m_nlLantern As EmojiGroup

    ''' <summary>
    ''' Builds only the group for the given type, replacing any earlier instance. Types not listed
    ''' leave every group unchanged.
    ''' </summary>
    Public Sub SetEmojiGroup(egtType As EmojiGroupType)
        ' Only the seven table types build anything. Category types such as Nature match no case
        ' and build nothing, which is why they need TableGroupOf first.
        Select Case egtType
            Case EmojiGroupType.Norm
                Me._init_Normal()
            Case EmojiGroupType.Person
                Me._init_Person()
            Case EmojiGroupType.Food
                Me._init_Food()
            Case EmojiGroupType.Sport
                Me._init_Sport()
            Case EmojiGroupType.Sun
                Me._init_Sun()
            Case EmojiGroupType.Snow
                Me._init_Snow()
            Case EmojiGroupType.Lantern
                Me._init_Lantern()
        End Select
    End Sub

    ''' <summary>
    ''' The code at position inIndex of the default group; an index outside the group returns an
    ''' empty string. SetEmojiGroup(Norm) must run first, since m_nlDefault is Nothing until then.
    ''' </summary>
    Public Function GetEmojiCode(inIndex As Integer) As String
        ' Reads the default group as it stands and does not rebuild it, unlike GetEmojiGroup.
        Select Case inIndex
            ' For a group of n entries the range is 0 to n-1. An empty group gives 0 To -1, which
            ' matches no index, so every call then returns an empty string.
            Case 0 To Me.m_nlDefault.Count - 1
                Return Me.m_nlDefault(inIndex)
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The group of egtType, built afresh.
    ''' </summary>
    Public Function GetEmojiGroup(egtType As EmojiGroupType) As EmojiGroup
        ' Every call rebuilds the group, so repeated calls return distinct objects and earlier
        ' results are not updated.
        Me.SetEmojiGroup(egtType)
        Select Case egtType
            Case EmojiGroupType.Person : Return Me.m_nlPerson
            Case EmojiGroupType.Food : Return Me.m_nlFood
            Case EmojiGroupType.Sport : Return Me.m_nlSport
            Case EmojiGroupType.Sun : Return Me.m_nlSun
            Case EmojiGroupType.Snow : Return Me.m_nlSnow
            Case EmojiGroupType.Lantern : Return Me.m_nlLantern
        End Select
        ' Reached for Norm and for any type without a case above. For example, with Nature,
        ' SetEmojiGroup built nothing, so the default group comes back instead of the person
        ' table. For Norm the default group is built twice in a row.
        Me.SetEmojiGroup(EmojiGroupType.Norm)
        Return Me.m_nlDefault
    End Function

    ''' <summary>
    ''' The table group that fills a category of the picker: faces for People, the person and
    ''' animal table for Nature, food, sport for Activity, the lantern for Celebration, sun and
    ''' snow for Travel and Objects.
    ''' </summary>
    Public Shared Function TableGroupOf(egtType As EmojiGroupType) As EmojiGroupType
        Select Case egtType
            Case EmojiGroupType.Nature : Return EmojiGroupType.Person
            Case EmojiGroupType.FoodAndDrink : Return EmojiGroupType.Food
            Case EmojiGroupType.Activity : Return EmojiGroupType.Sport
            Case EmojiGroupType.Celebration : Return EmojiGroupType.Lantern
            Case EmojiGroupType.TravelAndPlaces : Return EmojiGroupType.Sun
            Case EmojiGroupType.ObjectsSymbols : Return EmojiGroupType.Snow
            Case EmojiGroupType.People : Return EmojiGroupType.Norm
        End Select
        ' Table types and unlisted types map to themselves, so Sun gives Sun and Person gives
        ' Person, and mapping an already mapped value changes nothing. Example: Celebration gives
        ' Lantern, and GetEmojiGroup(Lantern) then returns the lantern group.
        Return egtType
    End Function

    ''' <summary>
    ''' Each init routine creates a new group, sets its Type to the requested table type and then
    ''' assigns the Code list, so the returned group reports the type it was requested under.
    ''' </summary>
    Private Sub _init_Normal()
        Me.m_nlDefault = New EmojiGroup()
        Me.m_nlDefault.Type = EmojiGroupType.Norm
        ' Entries are comma-separated numbers kept in order, duplicates included, so each position
        ' maps to one grid cell.
        Me.m_nlDefault.Code = "128578,128577,128515,128518,128517,128516,128521,128513,128522,128525,128536,128535,128538,128537,128579,129303,128526,129488,128532,128546,128557,128534,128521,128554,128545,128578,128564,128512,128567,128543,128541,128530,128531,128528,128580,128558,128559,128574,128561,128556,128550,129296,128164,128580,128052,128053,128030,128054,128053,128017,128055,128584,128585,128586,128162,128139,10084,128152,128148,128149,128155,128153,128154,128151,128156,128041,128054,9728,127773,9928,127752,11088,128165,128171,128173,10024,128691,129302"
    End Sub

    ''' <summary>
    ''' Replaces m_nlPerson, the group returned for Person and, through TableGroupOf, for the Nature
    ''' category.
    ''' </summary>
    Private Sub _init_Person()
        Me.m_nlPerson = New EmojiGroup()
        Me.m_nlPerson.Type = EmojiGroupType.Person
        Me.m_nlPerson.Code = "128578,128576,128528,128580,128557,128521,128522,128513,128515,128516,128517,128518,128513,128521,128523,128525,128536,128577,128527,128530,128524,128528,128513,128519,128559,128560,128543,128545,128570,128541,128511,128563,128561,128567,128531,128532,128542,128553,128547,128514,128555,128553,128543,128559,128584,128585,128586,128104,128105,128117,128118,128117,128118,128105,128104,128129,128104,128105,128105,128103,128104,128105,128105,128105,128105,128105,128105,128066,128102,128103,128108,128051,128055,128068,128108,128110,128109,128131,128100,128045,128010,128008,128041,181,128053,128027,128026,128000,128049,128050,9749,128147,128149,128155,128154,128153,9829,128148,128145,128104,128105,128109,128118,128118,128102,128102,128105,128102,128102,128102,128105,128102,128102,128103,128102,128102"
    End Sub

    ''' <summary>
    ''' Replaces m_nlFood, returned for Food directly and for FoodAndDrink through TableGroupOf.
    ''' </summary>
    Private Sub _init_Food()
        Me.m_nlFood = New EmojiGroup()
        Me.m_nlFood.Type = EmojiGroupType.Food
        Me.m_nlFood.Code = "128539,128562,128532,128551,128550,128552,128581,128064,128549,128561,128580,128557,128561,128562,129313,129314,128531,128533,128553,129301,128564,129321,128572,128537,128529,128528,128527,128565,129299,9786,129298,128577,128539,129395,129397,129322,129395,129397,129315,128128,128539,128573,129312,128169,129313,128567,128565,129326,129296,129298,128568,128569,128585,128586,128584,129304,128066,128067,128076,128077,128074,9996,129310,9757,128072,128073,128070,128071,128079,128170,128588,128591,129309,129311,128405,129460,128064,128068,129458,128133,129459,128105,128104,128102,128103,128117,128118,128104,128105,128117,128118,128117,128119,129489,128259,128060,128594,128591,129337,128034,128157,128588,129489,129303,128067,128045,128057,128059,129409,128048,43,127803,127809,127795,127794,127808,127810,127817,127819,128032,127813,127812,127824,127836,127838,127839,127844,129472,127847,127829,127825,127820,129373,127828,127829,127834,127835,129362,127799,129382,127798,128184,128170,127890,128142,128026,129683,127968,129504,128101,128293,128721,128738,128181,129086"
    End Sub

    ''' <summary>
    ''' Replaces m_nlSport, returned for Sport and, through TableGroupOf, for Activity.
    ''' </summary>
    Private Sub _init_Sport()
        Me.m_nlSport = New EmojiGroup()
        Me.m_nlSport.Type = EmojiGroupType.Sport
        Me.m_nlSport.Code = "9917,9925,9728,9748,9731,9924,128122,129326,129327,129336,128557,128573,128128,127908,9972,127922,129400,129527,127939,127948,127940,129528,129366,9977,127955,129354,9968,127947,127945,127946,127935,128675,128692,128693,128694,129690,128675,128690,128739,128640,9992,127950,128752,182,9855,9184,9193,9654,9208,128316,128318,9199,9201,9200,9203,129377,129395,129396,127777,127780,127771,127758,127760,127762,128225,128225,128225,128225,129706,129707,9201,9203,129337,128370,128061,128053,128036,128064,128578,129302"
    End Sub

    ''' <summary>
    ''' Replaces m_nlSun, returned for Sun and, through TableGroupOf, for TravelAndPlaces.
    ''' </summary>
    Private Sub _init_Sun()
        Me.m_nlSun = New EmojiGroup()
        Me.m_nlSun.Type = EmojiGroupType.Sun
        ' A single "0" entry, so this group holds exactly one item.
        Me.m_nlSun.Code = "0"
    End Sub

    ''' <summary>
    ''' Replaces m_nlSnow, reached from ObjectsSymbols through TableGroupOf. It is given the same
    ''' "0" list as the sun and lantern groups.
    ''' </summary>
    Private Sub _init_Snow()
        Me.m_nlSnow = New EmojiGroup()
        Me.m_nlSnow.Type = EmojiGroupType.Snow
        Me.m_nlSnow.Code = "0"
    End Sub

    ''' <summary>
    ''' Replaces m_nlLantern, returned for Lantern and, through TableGroupOf, for Celebration.
    ''' </summary>
    Private Sub _init_Lantern()
        Me.m_nlLantern = New EmojiGroup()
        Me.m_nlLantern.Type = EmojiGroupType.Lantern
        Me.m_nlLantern.Code = "0"
    End Sub
End Class
