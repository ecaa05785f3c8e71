''' <summary>
''' Shared settings and sample buffers for the whole program. Module fields initialize in
''' declaration order when the module is first used.
''' </summary>
Public Module ModuleMain
    ''' <summary>
    ''' Arrays declared with bound (11) below hold 12 slots, indices 0 to 11, to match this count.
    ''' Resize them together if it changes.
    ''' </summary>
    Public Const DLMaxDataTypes As Integer = 12                         'maximum number of data types...includes time
    Public Const DLDefDataTypes As Integer = 8                          'default number of data types
    Public Const DLDefSamples As Integer = 5000                         'default number of samples
    Public DLTitle As String = "SollaRa Datalogger"                 'Datalogger title
    ''' <summary>
    ''' Four quotes in a VB literal make one double-quote character.
    ''' </summary>
    Public DLQuote As String = """"                                     'double quote character
    Public DLReadCommand As Boolean = True                              'read command file from disk ...used for start-up only
    ''' <summary>
    ''' Bound 20 gives 21 header lines, indices 0 to 20.
    ''' </summary>
    Public DLFileHeader(20) As String                                   'store the datalogging file header
    Public DLFileData() As String                                       'store the datalogging file data
    ''' <summary>
    ''' A variable, not a constant, so this limit can be changed at run time.
    ''' </summary>
    Public DLMaxSamples As Integer = 32000                              'maximum number of samples

    Public DLValidData As Boolean                                       'indicate whether DLSamples() has valid data
    Public DLTriggerStart As Double                                     'datalogging trigger start time...0 sec
    Public DLTriggerEnd As Double                                       'datalogging trigger end time...0 sec
    Public DLNumDataTypes As Integer                                    'number of data types to be logged...includes time
    Public DLNumSamples As Integer                                      'number of samples to be logged
    Public DLSamplingInterval As Double                                 'time interval between data sample
    ''' <summary>
    ''' Unsized here, so it must be ReDimmed before any element is read.
    ''' </summary>
    Public DLSamples(,) As Double                                       'datalogging samples
    ''' <summary>
    ''' One slot per data type, indexed 0 to DLMaxDataTypes - 1, like DLMin and DLMaxAbs.
    ''' </summary>
    Public DLMax(11) As Double                                          'max value of DLSamples()        ...use DLMaxDataTypes
    Public DLMin(11) As Double                                          'min value of DLSamples()        ...use DLMaxDataTypes
    Public DLMaxAbs(11) As Double                                       'max absolute value of DLSamples()  ...use DLMaxDataTypes

    'Variables that control the data type selection, appearance and move
    Public DLColors(11) As System.Drawing.Color                         'data type color
    Public DataTypePitch As Integer = 30                                'move enable boxes
    Public DataTypeYoffset As Integer = 20                              'move enable boxes starting point from the top
    Public DataTypeXoffset As Integer = 1                               'move enable boxes starting point from the left
    Public DisableResize As Boolean = True                              'disable data type selection resize

    'Variables that control the graph drawing operation
    '---------------------------------------------------------------
    'When DLValidData is false (e.g. no samples) then GrNDataTypes must
    'be 8.  When plotting, GrNDataTypes must match DLNumDataTypes
    '---------------------------------------------------------------
    Public GrGraph(,) As Double                                         'hold data before graphing
    Public GrPlotColors() As Integer                                    'hold color index for graph   
    Public GrNDataTypes As Integer                                      'number of data types to be displayed
    Public GrSampleStart As Double                                      'start sampling period
    Public GrSampleEnd As Double                                        'end sampling period
    Public GrScaleShiftOpr As Integer                                   '?due to replace individual functions
    Public Const GrVShowLess As Integer = 0                             '?due to replace individual functions
    Public Const GrVShowMore As Integer = 1                             '?due to replace individual functions
    Public Const GrVMoveUp As Integer = 2                               '?due to replace individual functions
    Public Const GrVMoveDown As Integer = 3                             '?due to replace individual functions
    Public Const GrHShowLess As Integer = 4                             '?due to replace individual functions
    Public Const GrHShowMore As Integer = 5                             '?due to replace individual functions
    Public Const GrHMoveLeft As Integer = 6                             '?due to replace individual functions
    Public Const GrHMoveRight As Integer = 7                            '?due to replace individual functions
    Public Const GrHMoveLeftFast As Integer = 8                         '?due to replace individual functions
    Public Const GrHMoveRightFast As Integer = 9                        '?due to replace individual functions
    Public GrScaleShiftChg As Double                                    '?due to replace individual functions
    Public GrYRange As Double                                           'change this value to change the sensitivity
    ''' <summary>
    ''' One entry per possible data type, 12 in all.
    ''' </summary>
    Public GrDataTypeIdx(11) As Integer                                 'determine what data types to plot...use DLMaxDataTypes
    Public GrInhibitDraw As Boolean                                     'logic to inhibit plotting

    Public GDS_Activated As Integer = 0                                 'Flags whether Graph plotting has been activated (i.e. when "Draw Graph" button is selected) 0 = not activated, 1 = activated
    Public noUpdate As Boolean = False                                  ' If set to false then when Graph() settings change, the graph is automatically update

    'define variables that report the properties of the Datalogger.exe control
    Private asInfo As AssemblyInfo = New AssemblyInfo 'initialize once
    ''' <summary>
    ''' asInfo must stay declared above these lines. If it were moved below, it would still be
    ''' Nothing here and module start-up would throw.
    ''' </summary>
    Public PdlTitle As String = asInfo.Title              'get assembly's title
    Public PdlVersion As String = asInfo.Version          'get assembly's version
    Public PdlDate As String = asInfo.BuildDate           'get assembly's build date
    Public PdlCopyright As String = asInfo.Copyright      'get assembly's copyright
    Public PdlDescription As String = asInfo.Description  'get assembly's description
    Public PdlCodebase As String = asInfo.CodeBase        'get assembly's codebase

End Module
