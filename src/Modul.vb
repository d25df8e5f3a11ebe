''' <summary>
''' Each field is its own array indexed per ship. They are sized one by one, so nothing here keeps
''' their lengths equal.
''' </summary>
Module Detail_Ship
    Structure Detail
        Dim No As Integer
        Dim No_Ship() As Integer
        Dim RevDate() As Date
        Dim RevTime() As TimeSpan
        Dim Name_Ship() As String
        Dim MMSI() As String
        Dim IMO() As String
        Dim Call_Sign() As String
        Dim Type_Ship() As String
        Dim Code_Ship() As String
        Dim Year_Built() As String
        Dim Flag() As String
        Dim GT() As Double
        Dim length() As Double
        Dim Bredth() As Double
        Dim Draft() As Double
        Dim Deadweight() As Double
        Dim OpMode() As String
        Dim longs() As Double
        Dim lats() As Double
        Dim SOG() As Double
        Dim Web() As String
    End Structure
    ''' <summary>
    ''' Module level, so every form shares this one copy. Copying the structure still shares the
    ''' same arrays.
    ''' </summary>
    Public Ships_Detail As Detail
End Module
Module AIS_Data
    Structure AIS_System
        Dim No As Integer
        Dim RevDate() As Date
        Dim RevTime() As TimeSpan
        Dim ID() As Single
        Dim MMSI() As String
        Dim NS() As Single
        Dim TOR() As Single
        Dim SOG() As Single
        Dim PA() As Single
        ''' <summary>
        ''' AIS positions are Single, so they carry fewer digits than the Double coordinates in the
        ''' ship records.
        ''' </summary>
        Dim Latitude() As Single
        Dim Longitude() As Single
        Dim COG() As Single
        Dim Heading() As Single
        Dim TStamp() As Single
    End Structure
    Public AIS As AIS_System

End Module
Module Ships
    Structure Kapals
        Dim No As Integer
        Dim Name_Ship() As String
        ''' <summary>
        ''' MMSI is a String, as in Detail_Ship, so a nine-digit identifier keeps every digit.
        ''' </summary>
        Dim MMSI() As String
        Dim IMO() As String
        Dim Call_Sign() As String
        Dim Type_Ship() As String
        Dim Code_Ship() As String
        Dim Year_Built() As String
        Dim Flag() As String
        Dim Web() As String
        Dim GT() As Double
        Dim length() As Double
        Dim Bredth() As Double
        Dim Draft() As Double
        Dim Deadweight() As Double
        Dim OpMode() As String
        Dim longs() As Double
        Dim lats() As Double
    End Structure
    Public Database As Kapals
End Module
Module Radiation
    Structure PLOT_GPH
        Dim COL_CTR() As Double
        Dim COL_SIDE(,) As Double
    End Structure
    Structure Exchange
        ''' <summary>
        ''' These fields hold single values, not arrays, so each keeps one result at a time.
        ''' </summary>
        Dim FFTData As Double
        Dim FFTprd As Double
        Dim MotFile As String
        Dim FFTWavMax As Double
    End Structure
    ''' <summary>
    ''' Array fields stay Nothing until sized with ReDim, so each must be sized before any element
    ''' is read or written.
    ''' </summary>
    Structure Interaction

        Dim WavCoorX() As Double
        Dim WavCoorY() As Double
        Dim WavPanel(,) As Double
        Dim WavCTRX() As Double
        Dim WavCTRY() As Double

        Dim NorCTRX() As Double
        Dim NorCTRY() As Double
        Dim NorAng() As Double

        Dim BodyAng() As Double

        Dim BodyCTRX() As Double
        Dim BodyCTRY() As Double
        Dim NorCoorX() As Double
        Dim NorCoorY() As Double
        Dim NumCoor As Integer
        Dim NumCTR As Integer
        Dim SURF_MESH As Integer
        Dim SURF_OFF As Integer

        Dim DissEner(,) As Double
        Dim RadWaveH(,) As Double
        Dim Initial_Lgt(,) As Double

        Dim SUR_LGT_OFF(,) As Double 'M Length of each Panel on the Water Saurface
        Dim SUR_LGT_CTR(,) As Double

        Dim WAVE_ANG(,) As Double 'M Normal angle of each Panel on the Water Saurface For Center
        Dim WAVE_ANG_OFF(,) As Double 'M Normal angle of each Panel on the Water Saurface For Offset

        Dim SUR_CIR_OFF(,,) As Double 'M Circle 
        Dim SUR_WHT_OFF(,,) As Double
        Dim SUR_CIR_CTR(,,) As Double
        Dim SUR_WHT_CTR(,,) As Double

        Dim SUR_Wav_OFF(,) As Double 'M Wave Pressure Each Point of each Panel on the Water Saurface For Offset
        Dim SUR_Wav_CTR(,) As Double 'M Wave Pressure Each Point of each Panel on the Water Saurface For Center
        Dim SUR_IncidentW_OFF() As Double
        Dim SUR_IncidentW_CTR() As Double

        Dim SUR_SprPosWh_OFF() As Double 'M SPREAD_POS_WAVE For Offset
        Dim SUR_SprPosWh_CTR() As Double 'M SPREADIN_POS_WAVE For Centered

        Dim Body_Rad(,) As Double    'M RADIATION CENTER VALUE For Offset & Center
        Dim Body_Rad_Ang(,) As Double 'M RADIATION ANGLE For EACH SURFACE OFFSET & Center
        Dim Body_Ctr_Rad() As Double 'M RADIATION For Centered

        Dim Body_Lead_Phase(,) As Double   'M LEADWAVE  For Offset & Center
        Dim Body_WH(,,) As Double    'M TRIPS WAVE & RADIATION in EACH SURFACE OFFSET & Center
        Dim Body_WH_AVG(,,) As Double
        Dim EnergyPhase() As Double
    End Structure
    Public Hydro As Interaction
    Public Exchg As Exchange
    Public PLOTGPH As PLOT_GPH
End Module
Module Receptors
    Structure Distributions
        ''' <summary>
        ''' Receptor numbers and areas are text, while the coordinates beside them are Double.
        ''' </summary>
        Dim NO() As String
        Dim Areas() As String
        Dim Longitude() As Double
        Dim Latitude() As Double
    End Structure
    Public Receptor As Distributions
End Module
