''' <summary>
''' Holds program-wide state: physical constants, the structure types, and public module variables
''' such as Ship_Dimensions, Prop, CFD and DetailFOC that any code in the project can read and
''' change directly. Nothing here sets starting values, so numeric fields start at zero and strings
''' at Nothing. Arrays declared without bounds, such as Headers() or the structures' array fields,
''' stay Nothing until ReDim gives them a size. Only Type_Section, Na_Lines, No_Points and RM are
''' allocated when the module loads.
''' </summary>
Module FOC
    Public DetailFOC As FOCAnalysis
    Public Emission As Mode
    Public ShipDistribution As Ship

    Public Ndata As Integer

    Public Headers() As String
    Public TagName() As String
    Public TagWidth() As Integer
    Public TagPosition() As HorizontalAlignment

    ''' <summary>
    ''' Standard gravity in m/s², while Gravity below holds the same quantity in cm/s² (980.665 =
    ''' 100 × 9.80665), so mixing the two changes results by a factor of 100.
    ''' </summary>
    Public Const Gravitacy As Double = 9.8067
    ''' <summary>
    ''' Knots to m/s: 1852 m / 3600 s ≈ 0.51444, so 12 knots gives about 6.17 m/s.
    ''' </summary>
    Public Const MFact As Double = 0.51444
    ''' <summary>
    ''' Densities in kg/m³ held as Integer constants; with Single or Double operands they widen, so
    ''' / never truncates them.
    ''' </summary>
    Public Const RhoSea As Integer = 1025
    Public Const RhoWater As Integer = 1000
    ''' <summary>
    ''' Kinematic viscosity in m²/s.
    ''' </summary>
    Public Const Visc As Double = 0.00000113902
    Public Const DenProp As Integer = 7650
    Public Const Gravity As Double = 980.665
    ''' <summary>
    ''' A 10-digit literal, so values computed with it differ slightly from those using
    ''' System.Math.PI.
    ''' </summary>
    Public Const Pi As Double = 3.141592654

    Public No_Type As Integer
    Public No_Section() As Integer
    Public No_Lines(,) As Integer
    Public Point1 As ScreenCoords
    Public Point2 As ScreenCoords
    Public Ship_Dimensions As Dimensions
    Public Prop As Propeller
    Public Hull As Hull_Form
    Public Tempo(,) As Single
    Public GetPoint As TDPoint
    Public X_Mesh As Integer
    Public Y_Mesh As Integer
    Public Pos As PositionCoord
    Public POST_PROCESSOR As POST_PROCESS
    Public CFD As CFD_Panel
    Public ANIMA As ANIMATION
    ''' <summary>
    ''' Bound 5 gives six entries, indices 0 to 5; No_Points below uses the same 5 as its first
    ''' bound and Na_Lines' 70 for the other two, allocating 6 × 71 × 71 = 30,246 Integers.
    ''' </summary>
    Public Type_Section(5) As String
    Public Na_Lines(70) As String
    Public No_Points(5, 70, 70) As Integer
    ''' <summary>
    ''' Indices run 0 to 3, so RM is a 4 × 4 matrix.
    ''' </summary>
    Public RM(3, 3) As Double

    ''' <summary>
    ''' Structures are value types: assigning one to another variable copies its fields, but array
    ''' fields are references, so both copies then share the same arrays.
    ''' </summary>
    Public Structure ANIMATION
        Public SlideNum As Integer
    End Structure

    Public Structure CFD_Panel
        Public NoMesh As Integer
        Public NoPoint As Integer
        Public PaControl(,) As Integer
    End Structure

    Public Structure Dimensions
        Public SName As String
        Public HullNo As String
        Public Type As String
        Public Drive As String
        Public Klass As String
        Public RegNo As String
        Public Dates As String
        Public Route As String
        Public LOA As Single
        Public LWL As Single
        Public LPP As Single
        Public LPPM As Single
        Public Beam As Single
        Public Depth As Single
        Public CorHull As Single
        Public CB As Single
        Public CP As Single
        Public CPA As Single
        Public CPF As Single
        Public CM As Single
        Public CWP As Single
        Public LCB As Single
        Public Dm As Single
        Public WSurf As Single
        Public DISV As Single
        Public WDepth As Single
        Public DWT As Single
        Public GT As Single
        Public NT As Single
        Public Payload As Single
        Public R_Span As Single
        Public R_Area As Single
        Public R_Chord As Single
        Public R_Thickness As Single
        Public B_Span As Single
        Public B_Area As Single
        Public B_Chord As Single
        Public B_Thickness As Single
        Public F_Span As Single
        Public F_Area As Single
        Public F_Chord As Single
        Public F_Thickness As Single
        Public W_Span As Single
        Public W_Area As Single
        Public W_Chord As Single
        Public W_Thickness As Single
        Public Kxx As Single
        Public Kyy As Single
        Public Kzz As Single
        Public WTAH As Single
        Public STAH As Single
        Public WTAA As Single
        Public STAA As Single
        Public KForm As Single
        Public DCf As Single
        Public Cf As Single
        Public Cw As Single
        Public Thd As Single
        Public Wm As Single
        Public Ei As Single
        Public Eta_R As Single
        Public Eta_O As Single
        Public Eta_T As Single
        Public BHP As Single
        Public rpm As Single
        Public Vs As Single
        Public Fn As Single
        Public Z As Integer
        Public Dp As Single
        Public Pd As Single
        Public AE As Single
        Public ADJ As Single
        Public PropW As Single
        Public PropM As Single
        Public Cav As Single
        Public Cpcurves(,) As Single
        ''' <summary>
        ''' These per-instance densities and viscosities are separate from the RhoSea, RhoWater and
        ''' Visc constants; setting one does not change the other.
        ''' </summary>
        Public Rho_fresh As Single
        Public Visc_fresh As Single
        Public Rho_sea As Single
        Public Visc_sea As Single
    End Structure

    ''' <summary>
    ''' Name_Ship, MMSI and GT are arrays while the factor and FOC fields are single values, so one
    ''' instance holds many entries but only one set of those totals.
    ''' </summary>
    Public Structure FOCAnalysis
        Public Name_Ship() As String
        Public MMSI() As String
        Public GT() As Double
        Public ModeFactor As Double
        Public LoadFactor As Double
        Public MainFOChour As Double
        Public Aux_Engine As Double
        Public AuxFOChour As Double
        Public TotalFOC As Double
    End Structure

    Public Structure Hull_Form
        Public Water As Integer
        Public Section As Integer
    End Structure

    Public Structure Mode
        Public Op_Mode() As Double
        Public Typ_Ship() As Double
        Public Flg_Ship() As Double
    End Structure

    Public Structure POST_PROCESS
        Public HULL_DATANUM As Integer
        Public SURFACE_DATANUM As Integer
        Public HULL_DATA(,) As Double
        Public SURFACE_DATA(,) As Double
        ''' <summary>
        ''' Object elements take any value and are late-bound when read.
        ''' </summary>
        Public WATERLINE_SPLITE(,,) As Object
        Public WATERLINE_CUT() As Object
        Public COLORCODE(,) As Integer
        Public HULL_SURF(,) As Object
        Public ColorDdge(,) As Integer
    End Structure

    Public Structure PositionCoord
        Public Length() As Double
        Public Wide As Double
        Public Height As Double
        Public x() As Double
        Public y() As Double
        Public z() As Double
        Public Diameter() As Double
        Public Draft() As Double
        Public color(,,) As System.Drawing.Color
    End Structure

    Public Structure Propeller
        Public NR As Integer
        Public NC As Integer
        Public r_R() As Single
        Public rad() As Single
        Public Chord() As Single
        Public GlLe() As Single
        Public Pitch() As Single
        Public Pitchm() As Single
        Public Rake() As Single
        Public Skew() As Single
        Public Thick() As Single
        Public PAngle() As Single
        Public Xo(,) As Single
        Public Yo(,) As Single
        Public Yu(,) As Single
        Public Tmax() As Single
        Public Fmax() As Single
        Public PWeight As Single
        Public PMoment As Single
        Public BldAng() As Single
    End Structure

    ''' <summary>
    ''' Point1 and Point2 each hold their own set of these four-dimensional arrays, and each array
    ''' needs its own ReDim.
    ''' </summary>
    Public Structure ScreenCoords
        Public x(,,,) As Double
        Public y(,,,) As Double
        Public xPT(,,,) As Double
        Public yPT(,,,) As Double
        Public z(,,,) As Double
        Public zPT(,,,) As Double
    End Structure

    Public Structure Ship
        Public N_ship As Integer
        Public Longitude() As Double
        Public Latitude() As Double
        Public colors As Color
        Public Warna() As Color
    End Structure

    Public Structure TDPoint
        Public X As Double
        Public Y As Double
        Public Z As Double
    End Structure

End Module
