Partial Friend Class clsProject

#Region "Declarations"

    ''' <summary>
    ''' Writes ProjectData as a HAR03 input file in this order: header, section records per branch,
    ''' connection records per segment, depths, temperatures and volumes, then three constituent
    ''' blocks and a closing record. Exceptions are passed to ErrorMsg.
    ''' </summary>
    Friend Function SaveFileHAR03(ByVal Filename As String) As Boolean
        Try
            ' False overwrites any existing file.
            Dim sw As New System.IO.StreamWriter(Filename, False)
            With ProjectData
                ' Header record. Field widths are minimums, so a Name longer than 40 characters,
                ' or a number wider than its field, shifts every later column. The area scale is
                ' written times 1000, so the default 1.0 appears as 1000.
                sw.WriteLine("{0,-40}{1,3}{2,3}{3,3}{4,7}{5,7}{6,7}{7,7}", .Name, .NumSegments, 1, 3, 1000 * .ScaleFactor.Area, 1 * .ScaleFactor.Dispersion, 1 * .ScaleFactor.Flow.Factor, 1 * .ScaleFactor.Length)
                Dim USSeg, DSSeg, LoopBranch, iBr, iSeg, jSeg, LoopSeg, DSConf, iConst, NumBoundaries, Count As Integer

                'Sections
                For iBr = 1 To .NumBranches
                    ' Section records for each branch: the upstream section of every segment, then
                    ' the branch's downstream section.
                    With .Branch(iBr)
                        USSeg = .USSegment
                        DSSeg = .DSSegment
                        LoopBranch = .USBranchLoop
                    End With
                    For iSeg = USSeg To DSSeg
                        With .Segment(iSeg).USSection
                            If iSeg = USSeg Then
                                ' A loop branch's first section carries zero flow and the upstream
                                ' segment of the loop branch. Any other branch's first section
                                ' carries the negated flow and its own segment. Later sections
                                ' carry positive flow.
                                If LoopBranch <> 0 Then
                                    LoopSeg = ProjectData.Branch(LoopBranch).USSegment
                                    sw.Write("{0,6}{1,6}{2,6:0.0}{3,3}", .Area, .Dispersion, 0, LoopSeg)
                                Else
                                    ' For example, a flow of 10 is written as -15.5.
                                    sw.Write("{0,6}{1,6}{2,6:0.0}{3,3}", .Area, .Dispersion, -.Flow * MGD_CFS, iSeg)
                                End If
                            Else
                                sw.Write("{0,6}{1,6}{2,6:0.0}{3,3}", .Area, .Dispersion, .Flow * MGD_CFS, iSeg)
                            End If
                            ' After every segment but the first, the record ends its line, one
                            ' blank line follows, and 21 spaces push the next record into the
                            ' second column. The 21 spaces are the width of one 6+6+6+3 record. So
                            ' the first line holds the first two sections side by side, and each
                            ' later line holds one section in the right-hand column. The branch's
                            ' downstream section, written below, closes the last line. A
                            ' one-segment branch puts its upstream and downstream sections on a
                            ' single line.
                            If iSeg <> USSeg Then
                                sw.WriteLine()
                                sw.WriteLine()
                                sw.Write("{0,21}", "")
                            End If
                        End With
                    Next iSeg
                    ' EOM is replaced by the branch's own last segment, so a branch ending at the
                    ' mouth points at itself here.
                    DSConf = .Branch(iBr).DSConfluenceSegment
                    If DSConf = EOM Then
                        DSConf = .Branch(iBr).DSSegment
                    End If
                    With .Branch(iBr).DSSection
                        sw.WriteLine("{0,6}{1,6}{2,6:0.0}{3,3}", .Area, .Dispersion, .Flow * MGD_CFS, DSConf)
                    End With
                    sw.WriteLine()
                Next iBr

                'Segment connections and lengths
                For iBr = 1 To .NumBranches
                    ' Connection records, one line per segment, branch by branch. Each line is a
                    ' run of 13-column (segment, length) pairs: the branch head for a branch's
                    ' first segment, then upstream neighbours, then the downstream neighbour.
                    With .Branch(iBr)
                        USSeg = .USSegment
                        DSSeg = .DSSegment
                        LoopBranch = .USBranchLoop
                    End With
                    For iSeg = USSeg To DSSeg
                        If iSeg = USSeg Then
                            ' A loop branch's head pair uses the loop segment and that segment's
                            ' own length.
                            If LoopBranch <> 0 Then
                                LoopSeg = ProjectData.Branch(LoopBranch).USSegment
                                sw.Write("{0,3}{1,10}", LoopSeg, .Segment(LoopSeg).Length)
                            Else
                                sw.Write("{0,3}{1,10}", iSeg, .Segment(iSeg).Length)
                            End If
                        End If
                        ' Every segment whose downstream segment is this one is listed as an
                        ' upstream neighbour. All segments are scanned for each segment, so the
                        ' cost grows with the square of the segment count. Each such pair carries
                        ' this segment's length, not the neighbour's.
                        For jSeg = 1 To .NumSegments
                            If .Segment(jSeg).DSSegment = iSeg Then
                                sw.Write("{0,3}{1,10}", jSeg, .Segment(iSeg).Length)
                            End If
                        Next jSeg
                        ' A segment flowing to EOM names itself as its downstream neighbour. The
                        ' first segment of a branch without a loop likewise names itself on the
                        ' upstream side.
                        If .Segment(iSeg).DSSegment = EOM Then
                            sw.Write("{0,3}{1,10}", iSeg, .Segment(iSeg).Length)
                        Else
                            sw.Write("{0,3}{1,10}", .Segment(iSeg).DSSegment, .Segment(iSeg).Length)
                        End If
                        sw.WriteLine()
                    Next iSeg
                Next iBr

                'Depths
                For iSeg = 1 To .NumSegments
                    sw.Write("{0,10}", .Segment(iSeg).Depth)
                    ' Eight 10-column depths per line. The closing WriteLine below runs only for a
                    ' partial last line, so 16 segments give exactly two lines and 12 give lines
                    ' of 8 and 4.
                    If iSeg Mod 8 = 0 Then
                        sw.WriteLine()
                    End If
                Next iSeg
                If .NumSegments Mod 8 <> 0 Then
                    sw.WriteLine()
                End If

                'Temperatures and volumes
                For iSeg = 1 To .NumSegments
                    ' 7.48 is the number of US gallons in a cubic foot, so a volume of 1000 is
                    ' written as 7480.000. Four temperature/volume pairs of 20 columns fill each
                    ' line.
                    sw.Write("{0,10}{1,10:0.000}", .Segment(iSeg).Temp, .Segment(iSeg).Volume * 7.48)
                    If iSeg Mod 4 = 0 Then
                        sw.WriteLine()
                    End If
                Next iSeg
                If .NumSegments Mod 4 <> 0 Then
                    sw.WriteLine()
                End If
                sw.WriteLine(" 0")

                'Constituents: salinity (or chloride), CBOD, DO deficit
                For iConst = 1 To 3
                    sw.WriteLine("{0,2}{1,2}", Choose(iConst, -1, 0, 1), 0)
                    ' Starts at 1 for the downstream boundary and adds one upstream boundary for
                    ' each branch without a loop. For example, 3 branches with one loop give 3.
                    ' This equals the number of records written below only when exactly one branch
                    ' has DSConfluenceSegment = EOM, since every such branch writes a downstream
                    ' boundary record.
                    NumBoundaries = 1
                    For iBr = 1 To .NumBranches
                        If .Branch(iBr).USBranchLoop = 0 Then
                            NumBoundaries += 1
                        End If
                    Next iBr
                    ' The boundary count is written before the records it counts.
                    sw.WriteLine("{0,2}", NumBoundaries)
                    Count = 0
                    For iBr = 1 To .NumBranches
                        With .Branch(iBr)
                            If .USBranchLoop = 0 Then
                                ' ChlorideFlag switches only the first constituent from salinity
                                ' to chloride.
                                sw.Write("{0,8}{1,4}", Choose(iConst, IIf(ProjectData.ChlorideFlag, .USBoundary.Chloride, .USBoundary.Salinity), .USBoundary.CBOD, .USBoundary.DODef), .USSegment)
                                Count += 1
                                ' Six value/segment pairs of 12 columns per line. Count runs
                                ' across both upstream and downstream boundary records.
                                If Count Mod 6 = 0 Then
                                    sw.WriteLine()
                                End If
                            End If
                            If .DSConfluenceSegment = EOM Then
                                sw.Write("{0,8}{1,4}", Choose(iConst, IIf(ProjectData.ChlorideFlag, ProjectData.DSBoundary.Chloride, ProjectData.DSBoundary.Salinity), ProjectData.DSBoundary.CBOD, ProjectData.DSBoundary.DODef), .DSSegment)
                                Count += 1
                                If Count Mod 6 = 0 Then
                                    sw.WriteLine()
                                End If
                            End If
                        End With
                    Next iBr
                    If Count Mod 6 <> 0 Then
                        sw.WriteLine()
                    End If
                    ' 1.047 and 1.024 equal the K1d and K2 defaults in structTheta.Initialize.
                    ' They are written as constants, so edits to ProjectData.Theta do not reach
                    ' this file.
                    sw.WriteLine("{0,5}{1,5}", Choose(iConst, 1, 1.047, 1.024), 0)
                    ' For DO deficit only, two groups of empty lines follow. The first has one
                    ' line per started block of 16 segments, the second one line per started block
                    ' of 16 for NumSegments + 1. For example, 20 segments give 2 lines and then 2
                    ' more; 15 segments give 1 and then 1.
                    If iConst = 3 Then
                        For iSeg = 1 To .NumSegments
                            If iSeg Mod 16 = 0 Then
                                sw.WriteLine()
                            End If
                        Next iSeg
                        If .NumSegments Mod 16 <> 0 Then
                            sw.WriteLine()
                        End If
                        For iSeg = 1 To .NumSegments + 1
                            If iSeg Mod 16 = 0 Then
                                sw.WriteLine()
                            End If
                        Next iSeg
                        If (.NumSegments + 1) Mod 16 <> 0 Then
                            sw.WriteLine()
                        End If
                    End If
                    ' Three blank lines end each constituent block.
                    sw.WriteLine()
                    sw.WriteLine()
                    sw.WriteLine()
                Next iConst
                sw.WriteLine("{0,2}{1,2}", 0, 1)
                sw.Close()
                sw.Dispose()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Runs har03.exe from the application directory on a file written by SaveFileHAR03. The result
    ''' is converted to a .out file beside the input and opened in Notepad.
    ''' </summary>
    Friend Sub RunHAR03(ByVal Filename As String)
        Try
            With ProjectData
                Dim TmpFile As String = System.IO.Path.ChangeExtension(Filename, ".tmp")
                Dim OutFile As String = System.IO.Path.ChangeExtension(Filename, ".out")
                ' Removing the previous .out first means a failed run does not leave an earlier
                ' result beside the input.
                If My.Computer.FileSystem.FileExists(OutFile) Then
                    My.Computer.FileSystem.DeleteFile(OutFile)
                End If
                Dim ExeFile As String = My.Application.Info.DirectoryPath & "\har03.exe"
                If Not My.Computer.FileSystem.FileExists(ExeFile) Then
                    MessageBox.Show("The HAR03 computer program was not found in the GaEst program directory; please reinstall the program.", "Error")
                    Exit Sub
                End If
                ' Each path is quoted so that a path containing spaces stays a single argument.
                ' Wait = True blocks the calling thread until har03 exits, with no timeout.
                Shell(String.Format("""{0}"" ""{1}"" ""{2}""", ExeFile, Filename, TmpFile), AppWinStyle.NormalFocus, True)
                ' The run is treated as successful when the .tmp file exists after HAR03 exits.
                If My.Computer.FileSystem.FileExists(TmpFile) Then
                    RemoveFortranCarriageControl(TmpFile, OutFile)
                    My.Computer.FileSystem.DeleteFile(TmpFile)
                    ' The converted file is closed before Notepad starts, so Notepad sees it
                    ' complete. Wait = False lets Notepad run without blocking.
                    Shell(String.Format("Notepad ""{0}""", OutFile), AppWinStyle.NormalFocus, False)
                Else
                    MessageBox.Show("An error occurred while running HAR03. Please examine the input file and try to run manually to determine the error.", "Error", MessageBoxButtons.OK)
                End If
                ' This warning follows every run that got past the exe check, whether or not HAR03
                ' succeeded.
                If .LimitAlphaFlag Then
                    MessageBox.Show("Your model currently limits the value of Alpha coefficient to the range 0.5 to 0.75 (see Model Settings tab) however HAR03 has no such limit. You are advised to change this setting before running your GaEst model so the two models are comparable.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Turns Fortran line-printer output into plain text, where column 1 of every line is a
    ''' carriage-control character. A "1" (new page) becomes two blank lines. Any other control
    ''' character is dropped with no effect.
    ''' </summary>
    Private Sub RemoveFortranCarriageControl(ByVal InFile As String, ByVal OutFile As String)
        Dim sr As New System.IO.StreamReader(InFile)
        Dim sw As New System.IO.StreamWriter(OutFile)
        Dim s As String
        Do
            s = sr.ReadLine
            ' An empty line is copied as an empty line. A one-character line produces no output
            ' unless that character is "1".
            If s IsNot Nothing AndAlso s.Length > 0 Then
                If CChar(s.Substring(0, 1)) = "1" Then
                    sw.WriteLine()
                    sw.WriteLine()
                End If
                If s.Length > 1 Then
                    sw.WriteLine(s.Substring(1))
                End If
            Else
                ' This branch is also reached once at end of input, when s is Nothing, so the
                ' output always ends with one extra blank line.
                sw.WriteLine()
            End If
        Loop While s IsNot Nothing
        sr.Close()
        sr.Dispose()
        sw.Close()
        sw.Dispose()
    End Sub

    ''' <summary>
    ''' Whole model state. Branch, Segment, WTF, O2Injection and LandUse are counted from 1.
    ''' </summary>
    Friend Structure structProject
        Dim Name As String  'Name of file
        Dim Description() As String 'Description on up to 4 lines
        Dim Comments As String      'Place to put multi-line comments
        Dim ModelDate As Date       'Last modified date/time
        Dim ReportHeading() As String 'Up to four line report heading (linked to description by flag)
        Dim ReportHeadingLinked As Boolean 'Report Heading is linked to description if true

        Dim DOSatEqn As enumDOSatEqn 'Flag forcing DO saturation to be calculated by ASCE Method
        Dim DOSatBasis As enumDOSatBasis
        Dim SalConv As structSalConv
        Dim DOStd As structDOStd
        Dim NH3Crit As structNH3Crit
        Dim DSBoundary As structBoundary    'Downstream boundary values
        Dim CBOD2Flag As Boolean    'Toggles Stage2CBOD (KCBOD2) CALIB on and off
        Dim ToxicFlag As Boolean    'Toggles reactive NH3 (KNH3) CALIB on and off
        Dim SODFlag As Boolean      'Toggles SOD (KSOD) CALIB on and off
        Dim NetPRFlag As Boolean    'Toggles Net Primary Reaeration (KPR) CALIB on and off
        Dim ChlorideFlag As Boolean 'True if chloride constituent is used
        Dim LimitAlphaFlag As Boolean 'Indicates that Alpha Coefficient is limited to range between 0.5 and 0.75 if true
        Dim Substance As structSubstance
        Dim IsResidenceTimeModel As Boolean 'Indicates solution type (residence time vs mass transport)

        'Hydrologic Data
        Dim RainfallIntensity As Double  'rainfall inches / day
        Dim LandUse() As structLandUse 'Includes name, runoff coefficient percent

        'Physical Data
        Dim NumSegments, NumBranches As Integer     'Number of segments and branches
        Dim NumBranchType() As Integer ' Dimension as EnumBranchType - number of branches of each type
        Dim NumWTFs As Integer        'Number of waste treatment facilities
        Dim NumO2Injections As Integer 'number of O2 injection Facilities
        Dim Branch() As structBranch    'Branch array (1 to NumBranches)
        Dim Segment() As structSegment  'Segment array (1 to NumSegments)      (THIS NEEDED FOR CONVENIENCE ONLY)
        Dim WTF() As structWTF          'WTF array (1 to NumWTFs)
        Dim O2Injection() As structO2Injection 'O2 Injection facility array (1 to NumO2Injections)

        Dim ScaleFactor As structScaleFactor
        Dim Theta As structTheta
        Dim Errors As structErrors

        'Other
        Dim FileName As String      'Full Project File Name where project is saved
        Dim Modified As Boolean     'True if project has been modified since last save

        'Calibration Data
        Dim CalFileName As String   'Full Calibration File Name associated with this project
        Dim CalModified As Boolean  'True if project has been modified since last save

        'Standards data
        Dim StdFileName As String   'Full standards file name associated with this project (contains state standards)
        Dim StdModified As Boolean  'True if standards file has been modified since last save

        'Variables used in some part of the R program, but defined here as we need to keep them for faster subsequent calculations
        Dim xSegment As structSegment '  R Array where intermediate values of segment variables are stored. 1 to NumSegment. Used in CALS, TIMEINT
        Dim CoefMatrix(,) As Double 'Matrix used in RK45STEP solution of simultaneous equation system (used in modLinEq.R functions). Dimensions: 0 to NumSegments

#Region "Procedures"

        ''' <summary>
        ''' Builds the smallest model SaveFileHAR03 can write: one branch of one segment that flows
        ''' to the mouth.
        ''' </summary>
        Friend Sub Initialize()
            'Objectives:    Called to set initial project values to 0 (except the ones with some defaults)
            Dim I As Integer

            'Note information
            Name = "New Model"
            ReDim Description(3)
            ReDim ReportHeading(3)
            For I = 0 To 3 'Changed upper bound of (As in GA program) Description array from 6 to 3
                Description(I) = ""
                ReportHeading(I) = ""
            Next I
            Comments = ""
            ModelDate = Date.Now
            DOSatEqn = enumDOSatEqn.seStdMethods
            DOSatBasis = enumDOSatBasis.sbSalinity
            SalConv.Initialize()
            DOStd.Initialize()

            NH3Crit.Initialize()

            'Boundary
            DSBoundary.Initialize()
            CBOD2Flag = False
            ToxicFlag = True
            SODFlag = False
            NetPRFlag = False
            ChlorideFlag = False    'Not currently an option
            LimitAlphaFlag = True 'Defaults to being true, though this will annoy you a bit if you are running uncalibrated DO-related calcs because it sets a 0.75 maximum on alpha coefficient which can put KPR through the roof if velocity is low or depth high.

            'Substance
            Substance.Initialize("Arb Subst")
            IsResidenceTimeModel = False

            ' Index 0 is left unset. Categories 1 to 4 line up with structFlow.LandUsePct(1 to 4).
            ReDim LandUse(4)
            For I = 1 To 4
                LandUse(I).Initialize(Choose(I, "Open Water", "Marsh", "Undeveloped", "Developed"), Choose(I, 1.0, 1.0, 0.1, 0.6))
            Next I
            'Physical
            NumSegments = 1
            ' Element 0 is initialised too, so it holds valid arrays even though counting starts
            ' at 1.
            ReDim Segment(1)
            Segment(0).Initialize()
            Segment(1).Initialize()
            NumBranches = 1
            ReDim Branch(1)
            Branch(0).Initialize()
            With Branch(1)
                .Initialize()
                .Name = "Main Stem"
                ' USSegment 1 with NumSegments 1 gives DSSegment 1. EOM makes this the branch
                ' whose downstream boundary SaveFileHAR03 writes.
                .NumSegments = 1
                .USSegment = 1
                .DSConfluenceSegment = EOM
            End With
            ' 12 slots, 0 to 11, one per member of enumBranchType.
            ReDim NumBranchType(11)
            NumWTFs = 0
            ' With no facilities this still makes one slot at index 0, and the loop below runs
            ' zero times.
            ReDim WTF(NumWTFs)
            For I = 1 To NumWTFs
                WTF(I).Initialize(NumSegments)
            Next I
            NumO2Injections = 0
            ReDim O2Injection(NumO2Injections)
            For I = 1 To NumO2Injections
                O2Injection(I).Initialize(NumSegments)
            Next I

            'Scale Factors
            ScaleFactor.Initialize()

            'Temp Corrected Coefficients
            Theta.Initialize()

            'Results Error bounds
            Errors.Initialize()

            'Other
            FileName = ""
            Modified = False        'True if project has been modified since last save

            'Calibration variables
            CalFileName = ""
            CalModified = False

            'Standards variables
            StdFileName = ""
            StdModified = False

        End Sub

        Friend Function Copy() As structProject
            'Objectives:    Return a copy of the current project
            Dim OutStruct As New structProject
            Dim I As Integer

            OutStruct.Initialize()
            ' Structure assignment copies every field, but array fields still refer to the
            ' source's arrays until they are replaced below.
            OutStruct = Me

            'Copy arrays
            ReDim OutStruct.Description(Description.Length)
            System.Array.Copy(Description, OutStruct.Description, Description.Length)
            ReDim OutStruct.ReportHeading(ReportHeading.Length - 1)
            System.Array.Copy(ReportHeading, OutStruct.ReportHeading, ReportHeading.Length)
            ReDim OutStruct.NumBranchType(NumBranchType.Length)
            System.Array.Copy(NumBranchType, OutStruct.NumBranchType, NumBranchType.Length)

            ReDim OutStruct.Branch(Branch.Length)
            For I = 0 To NumBranches
                OutStruct.Branch(I) = Branch(I).Copy
            Next I

            ReDim OutStruct.Segment(Segment.Length - 1)
            System.Array.Copy(Segment, OutStruct.Segment, Segment.Length)
            For I = 0 To NumSegments
                OutStruct.Segment(I) = Segment(I).Copy
            Next I

            ReDim OutStruct.WTF(WTF.Length - 1)
            For I = 1 To NumWTFs
                OutStruct.WTF(I) = WTF(I).Copy
            Next I

            ReDim OutStruct.O2Injection(O2Injection.Length - 1)
            For I = 1 To NumO2Injections
                OutStruct.O2Injection(I) = O2Injection(I).Copy
            Next I

            ' LandUse must have at most 5 elements, or Array.Copy throws. structLandUse holds only
            ' a string and a number, so element copying leaves nothing shared.
            ReDim OutStruct.LandUse(4)
            System.Array.Copy(LandUse, OutStruct.LandUse, LandUse.Length)

            ' OutStruct.CoefMatrix is still the source's matrix here, so this tests whether the
            ' source has one. It keeps the size of the last run, which segments added or removed
            ' since then do not change. Array.Copy treats a 2-D array as one row-major run.
            If OutStruct.CoefMatrix IsNot Nothing Then
                ReDim OutStruct.CoefMatrix(UBound(CoefMatrix, 1), UBound(CoefMatrix, 2))
                System.Array.Copy(CoefMatrix, OutStruct.CoefMatrix, CoefMatrix.Length)
            End If

            'Copy all others that have sub-structures.
            OutStruct.DSBoundary = DSBoundary.Copy

            Return OutStruct
        End Function

#End Region

    End Structure

    Friend Structure structBranch
        Dim Name As String          'Branch name
        Dim BranchType As enumBranchType  'Indicates position (seems to be number where 0=Main Stem, 1=first branch, 2=tributary Branch, etc.)
        Dim NumSegments As Integer
        Dim USSegment As Integer    'Segment at upstream confluence of branch
        Dim DSConfluenceSegment As Integer 'Segment into which flow goes at downstream end of branch (must be 9999 if flow goes to "EOM", else segment closer to mouth than last one of this branch)
        Dim DSSection As structSection 'This "section" is more of a point at the downstream end of a branch and represents the confluence of the downstream end of this branch and the downstream segment it joins. It includes flow and concentration but note that flow of the branch is at this confluence and not within the segments of this branch
        Dim USBoundary As structBoundary 'Upstream boundary values
        Dim Calibration As structCalibration
        Dim RMile As Double         'Model river mile at upstream confluence
        Dim DrArea As Double        'Drainage area
        Dim Flow As Double          'Flow (Currently not used - only contained for convenience because it actually is contained in segments. Could just compute by adding upstream Boundary Flow input value to DSSection.Flow
        Dim Pt As PointF            'Model display point for upstream end of branch
        Dim USBranchLoop As Integer 'If branch has upstream flow from a downstream branch, it can be handled in two ways - either a zero flow version, in which case USBranchLoop is zero, or a loop where flow from the downstream start of the branch flows back into the upstream start with a -  (negative) flow value.

        ''' <summary>
        ''' Leaves USSegment, DSConfluenceSegment, RMile, DrArea, Flow and Pt unchanged; callers set
        ''' them, as structProject.Initialize does.
        ''' </summary>
        Friend Sub Initialize()
            Name = "New Branch"
            BranchType = enumBranchType.btMainStem
            NumSegments = 0
            USBoundary.Initialize()
            DSSection.Initialize()
            Calibration.Initialize()
            USBranchLoop = 0
        End Sub

        Friend Function Copy() As structBranch
            Dim OutStruct As structBranch
            OutStruct = Me
            OutStruct.USBoundary = USBoundary.Copy
            Return OutStruct
        End Function

        ''' <summary>
        ''' Last segment of the branch; for example, USSegment 5 with 3 segments gives 7. Segments
        ''' of a branch must therefore be numbered consecutively. With NumSegments 0 this is
        ''' USSegment - 1, so loops from USSegment to DSSegment run zero times.
        ''' </summary>
        Friend ReadOnly Property DSSegment As Integer
            Get
                Return USSegment + NumSegments - 1
            End Get
        End Property

    End Structure

    Friend Structure structSegment
        Dim USSegment As Integer    'upstream segment number from which the segment receives flow
        Dim DSSegment As Integer    'downstream segment into which the segment flows
        Dim Length As Double        'Length of segment in miles
        Dim Volume As Double        'Volume of segment in cubic feet
        Dim Depth As Double         'Depth of segment in feet
        Dim Flow As Double          'Flow in segment (cfs)
        Dim Temp As Double          'Temperature of water in segment (°C)
        Dim pH As Double            'pH in segment
        Dim Trib As structBoundary  'Lateral Boundary Conditions (Note that mile is not needed for laterals even though it is part of the structure)
        Dim USSection As structSection  'Upstream Section Properties (includes flow, although, this will generally be the same as the main flow here)
        Dim CBOD As Double          'Carbonaceous BOD
        Dim CBOD2 As Double         'Carbonaceous BOD stage 2 (ultimate CBOD stage 2)
        Dim NBOD As Double          'Nitrogenous BOD
        Dim DOx As Double           'DO in milligrams/liter
        Dim DoDef As Double         'DO deficit in milligrams/liter
        Dim NH3 As Double           'Ammonia
        Dim Substance As Double     'Miscellaneous substance meant to represent a conservative variable (i.e. a decaying substance like fecal coliform would have its own simulation if its decay were significant).
        Dim Salinity As Double
        Dim Chloride As Double
        Dim KSOD As Double          'Temperature and depth-adjusted sediment oxygen demand coefficient
        Dim KPR As Double           'Temperature and depth-adjusted primary production and respiration coefficient for DO model. For DO section, if PRFlag is false, calibration sets KPR to zero (since it is not used)
        Dim K2 As Double            'Temperature and depth-adjusted k2 value from a correlation between k2 and depth
        Dim K1r As Double           'Temperature and depth-adjusted slow carbonaceous decay
        Dim K1d As Double           'Temperature and depth-adjusted fast carbonaceous decay
        Dim K3r As Double           'Temperature and depth-adjusted slow nitrification
        Dim K3d As Double           'Temperature and depth-adjusted fast nitrification
        Dim KNH3 As Double          'Temperature and depth-adjusted reactive NH3
        Dim KSubstance As Double    'Temperature and depth-adjusted definable substance decay (or lack of decay for conservative substance)
        Dim KCBOD2 As Double
        Dim Calibration As structCalibration
        Dim DoStd As structDOStd
        Dim RMile As Double         'Model river mile at upstream end of segment
        Dim SumArea As Double       'Sum across of areas upstream to this segment inclusive (each segment can have an upstream main flow, so we need to account for all of them for continuity
        Dim SumFlow As Double       'Sum across of flows upstream to this segment inclusive (each segment can have an upstream main flow, so we need to account for all of them for continuity
        Dim NH3Inhibit As Double    'Ammonia steady state inhibition factor applied to ultimate CBOD
        Dim DOSat As Double         'Upstream DO saturation concentration*
        Dim Pt As PointF            'Model display point for upstream centerpoint of segment
        'USE CAREFULLY - used for runtime speed while simulation is running only - may not remain current while the program is running other than during simulation
        Dim RHS() As Double     '(0 to 8) Initial segment inventory used to build coefficient vector A - maps to [Eq 4A-14 though 4A-18]
        Dim Ai() As Double
        Dim Vk() As Double      '(0 to 8) Constituent concentration in a segment at current time step
        Dim Vks As Double       'Segment storage, which is current segment constituent concentration adjusted for sinks and scale factors
        Dim Cpl() As Double     '(0 to 5) Lateral source boundary load at current timestep [Eq 3-31]

        Friend Sub Initialize()
            USSegment = 0
            ' A new segment flows to the mouth until it is connected.
            DSSegment = EOM
            USSection.Initialize()
            Trib.Initialize()
            Length = 1.0
            KSOD = 0
            KPR = 0
            K2 = 0
            K1r = 0.3
            K1d = 0.3
            K3d = 0.3
            KNH3 = 0.3
            KSubstance = 0
            Calibration.Initialize()
            DoStd.Initialize()
            ' RHS, Ai and Vk hold 9 values (0 to 8). Cpl holds 6 (0 to 5), matching the six
            ' members of enumCplNum.
            ReDim RHS(8)
            ReDim Ai(8)
            ReDim Vk(8)
            ReDim Cpl(5)
        End Sub

        Friend Function Copy() As structSegment
            Dim OutStruct As New structSegment
            OutStruct.Initialize()
            OutStruct = Me
            ' ReDim after the assignment gives the copy its own arrays. The source arrays must
            ' exist and hold at most 9 elements (Cpl: 6), or Array.Copy throws.
            ReDim OutStruct.RHS(8)
            Array.Copy(RHS, OutStruct.RHS, RHS.Length)
            ReDim OutStruct.Ai(8)
            Array.Copy(Ai, OutStruct.Ai, Ai.Length)
            ReDim OutStruct.Vk(8)
            Array.Copy(Vk, OutStruct.Vk, Vk.Length)
            ReDim OutStruct.Cpl(5)
            Array.Copy(Cpl, OutStruct.Cpl, Cpl.Length)
            OutStruct.Trib = Trib.Copy
            Return OutStruct
        End Function
    End Structure

    Friend Structure structSection
        Dim Name As String  'Section name
        Dim Area As Double 'in ft2
        Dim Flow As Double 'in ft3/sec
        Dim Velocity As Double
        Dim RMile As Double
        Dim Dispersion As Double
        Dim EPrime As Double
        Dim Alpha As Double
        Dim Beta As Double
        Friend Sub Initialize()
            Name = "New Section"
            Area = 0
            RMile = 0
            Dispersion = 0
        End Sub 'Initialize
    End Structure

    Friend Structure structBoundary
        Dim RMile As Double         'Location of the boundary in terms of model river mile
        Dim Flow As structFlow
        Dim DODef As Double         'DO deficit (mg/L)
        Dim DOSat As Double         'DO saturation concentration (mg/L) (now this is a true boundary concentration rather than an element of the data)
        Dim CBOD As Double          'Carbonaceous BOD concentration at stage 1 (mg/L)
        Dim CBOD2 As Double 'ultimate CBOD stage 2 concentration
        Dim NBOD As Double          'Nitrogenous BOD (mg/L)
        Dim NH3 As Double           'Can be used to define reactive NH3(mg/L)
        Dim Substance As Double     'Can be used to define substance concentration (mg/mL)
        Dim Salinity As Double      'Salinity boundary concentration (mg/L)
        Dim Chloride As Double      'Chloride boundary concentration (mg/L)
        Friend Sub Initialize()
            RMile = 0
            Flow.Initialize()
            DODef = 0
            DOSat = 0
            CBOD = 0
            CBOD2 = 0
            NBOD = 0
            NH3 = 0
            Substance = 0
            Salinity = 0
        End Sub

        Friend Function Copy() As structBoundary
            Dim OutStruct As New structBoundary
            OutStruct.Initialize()
            OutStruct = Me
            OutStruct.Flow = Flow.Copy
            Return OutStruct
        End Function
    End Structure

    Friend Structure structWTF
        Dim Name As String 'Waste Treatment Facility name
        Dim Flow As structFlow 'Flow and total flow in for waste treatment facility in cubic feet per second. See flow structure
        Dim DOx As structDO 'Dissolved oxygen in mg/l or percent saturation
        Dim DODef As Double 'dissolved oxygen deficit in mg/l
        Dim DOSat As Double 'Dissolved oxygen saturation in mg/l
        Dim CBOD As Double
        Dim CBOD2 As Double
        Dim NBOD As Double 'nitrogenous BOD in mg/l
        Dim NH3 As Double 'ammonia in mg/l
        Dim Substance As Double 'substance in mg/l for users definable substance simulation
        Dim Salinity As Double
        Dim Chloride As Double
        Dim PctDist() As Double 'percent of waste flow to each segment indexed from 1 to NumSegments + 1 (usually would be in one segment where index is between 1 and NumSegments)

        Friend Sub Initialize(ByVal NumSegments As Integer)
            Name = "New Waste Treatment Facility"
            Flow.Initialize()
            DOx.Initialize()
            DODef = 0
            DOSat = 0
            CBOD = 0
            CBOD2 = 0
            NBOD = 0
            NH3 = 0
            Substance = 0
            Salinity = 0
            Chloride = 0
            ReDim PctDist(NumSegments)
        End Sub
        Friend Function Copy() As structWTF
            Dim OutStruct As New structWTF
            OutStruct.Initialize(UBound(PctDist))
            OutStruct = Me
            ReDim OutStruct.PctDist(UBound(PctDist))
            Array.Copy(PctDist, OutStruct.PctDist, PctDist.Length)
            OutStruct.Flow = Flow.Copy
            Return OutStruct
        End Function
    End Structure

    Friend Structure structO2Injection
        Dim Name As String 'Name of O2 Injection Facility
        Dim OxyInj As Double 'Rate of dissolved oxygen injection in (mg/l - ft^3 /sec )
        Dim PctDist() As Double 'percent of waste flow to each segment indexed from 1 to NumSegments + 1 (usually would be in one segment where index is between 1 and NumSegments)

        Friend Sub Initialize(ByVal NumSegments As Integer)
            Name = "New O2Injection Facility"
            OxyInj = 0
            ReDim PctDist(NumSegments)
        End Sub
        Friend Function Copy() As structO2Injection
            Dim OutStruct As New structO2Injection
            OutStruct.Initialize(UBound(PctDist))
            OutStruct = Me
            ReDim OutStruct.PctDist(UBound(PctDist))
            Array.Copy(PctDist, OutStruct.PctDist, PctDist.Length)
            Return OutStruct
        End Function
    End Structure

    Friend Structure structLandUse
        Dim Name As String
        Dim RunoffCoef As Double
        Friend Sub Initialize(ByVal thisName As String, ByVal thisCoef As Double)
            Name = thisName
            RunoffCoef = thisCoef
        End Sub
    End Structure

    Friend Structure structCalibration
        Dim RMile As Double                             'River Mile for calibration values
        Dim CBOD As Double                              'Carbonaceous BOD concentration (mg/L)
        Dim CBOD2 As Double                             'Ultimate Carbonaceous BOD stage 2
        Dim NBOD As Double                              'Nitrogenous BOD concentration (mg/L)
        Dim DODef As Double                             'Dissolved Oxygen Deficit
        Dim DOx As Double                               'Dissolved Oxygen concentration (mg/l)
        Dim NH3 As Double                               'Ammonia concentration (mg/l)
        Dim Substance As Double                         'Substance concentration (mg/l)
        Dim Salinity As Double                          'Salinity concentration (mg/L)
        Dim Chloride As Double                          'Chloride concentration (mg/L)
        Dim Flow As Double                              'Total flow concentration (cfs)
        Dim Depth As Double                             'Stream depth (ft)
        Dim Temp As Double                              'Stream temperature (deg C)
        Dim DOSat As Double                             'DO saturation concentration (mg/L)(needed for limiting of values for some calibration)

        ''' <summary>
        ''' Every measurement starts as NaN, while RMile starts at 0. NaN compares false to
        ''' everything, itself included, so test it with Double.IsNaN.
        ''' </summary>
        Friend Sub Initialize()
            RMile = 0                                   'Default value 0 River Mile
            CBOD = Double.NaN                           'Carbonaceous BOD concentration (mg/L)
            CBOD2 = Double.NaN                          'Ultimate Carbonaceous BOD stage 2
            NBOD = Double.NaN                           'Nitrogenous BOD concentration (mg/L)
            DODef = Double.NaN                          'Dissolved Oxygen Deficit
            DOx = Double.NaN                            'Dissolved Oxygen (mg/L)
            NH3 = Double.NaN                            'Ammonia concentration (mg/l)
            Substance = Double.NaN                      'substance concentration (mg/l)
            Salinity = Double.NaN                       'salinity concentration (mg/l)
            Chloride = Double.NaN                       'Chloride concentration (mg/l)
            Flow = Double.NaN                           'Total flow concentration (cfs)
            Depth = Double.NaN                          'Stream depth (ft)
            Temp = Double.NaN                           'Stream temperature (C)
            DOSat = Double.NaN
        End Sub
    End Structure

    Friend Structure structScaleFactor
        Dim Area As Double
        Dim Dispersion As Double
        Dim Length As Double
        Dim Volume As Double
        Dim Depth As Double
        Dim Temp As Double
        Dim pH As Double
        Dim K1d As Double
        Dim Kcbod2 As Double
        Dim K3d As Double
        Dim K2 As Double
        Dim KNH3 As Double
        Dim KSubstance As Double
        Dim Ksod As Double
        Dim Kpr As Double
        Dim Flow As structFlow
        Dim CBOD As Double
        Dim CBOD2 As Double
        Dim NBOD As Double
        Dim DODef As Double
        Dim NH3 As Double
        Dim Substance As Double
        Dim Salinity As Double
        Dim Chloride As Double

        ''' <summary>
        ''' Scale factors default to 1, except Temp and pH, which default to 0. Flow.Initialize is
        ''' not called, so Flow.LandUsePct stays Nothing and Flow.Factor is 1 here rather than
        ''' structFlow's 0.5.
        ''' </summary>
        Friend Sub Initialize()
            Area = 1.0
            Dispersion = 1.0
            Length = 1
            Volume = 1
            Depth = 1
            Flow.Flow = 1
            Flow.Factor = 1
            Flow.DrainageArea = 1
            K1d = 1
            Kcbod2 = 1
            K3d = 1
            K2 = 1
            Ksod = 1
            Kpr = 1
            KNH3 = 1
            KSubstance = 1
            Temp = 0
            pH = 0
            CBOD = 1
            CBOD2 = 1
            NBOD = 1
            NH3 = 1
            Substance = 1
            Chloride = 1
            DODef = 1
            Salinity = 1
        End Sub
    End Structure

    Friend Structure structTheta
        Dim K1r As Double
        Dim K1d As Double
        Dim KCBOD2 As Double
        Dim K3d As Double
        Dim K3r As Double
        Dim K2 As Double
        Dim Ksod As Double
        Dim Kpr As Double
        Dim Knh3 As Double
        Dim Ksubstance As Double
        Dim Kinhibit As Double

        Friend Sub Initialize()
            K1r = 1.047
            K1d = 1.047
            KCBOD2 = 1.047
            K3d = 1.08
            K2 = 1.024
            Ksod = 1.065
            Kpr = 1
            Knh3 = 1.083
            Ksubstance = 1
            Kinhibit = 1
        End Sub

    End Structure

    Friend Structure structBounds
        Dim Name As String
        Dim CheckIt As Boolean
        Dim LBound As Double
        Dim UBound As Double
        Dim SegmentList As String

        Friend Sub Initialize(ByVal Nm As String, ByVal Chk As Boolean, ByVal LB As Double, ByVal UB As Double)
            Name = Nm
            CheckIt = Chk
            LBound = LB
            UBound = UB
            SegmentList = ""
        End Sub
    End Structure

    Friend Structure structErrors
        Dim Reaeration As structBounds
        Dim SOD As structBounds
        Dim DODef As structBounds
        Dim Neg As structBounds
        Dim Reserved As structBounds
        Friend Sub Initialize()
            Reaeration.Initialize("Reaeration", True, 0, 5)
            SOD.Initialize("SOD", True, 0, 5)
            DODef.Initialize("DoDEF", True, 0, 0)
            Neg.Initialize("Neg", True, 0, 0)
            Reserved.Initialize("Reserved", False, 0, 0)
        End Sub
        ''' <summary>
        ''' Clears only the segment lists. Names, CheckIt flags and bounds stay as they are, and
        ''' Reserved is not touched.
        ''' </summary>
        Friend Sub Clear()
            Reaeration.SegmentList = ""
            SOD.SegmentList = ""
            DODef.SegmentList = ""
            Neg.SegmentList = ""
        End Sub
    End Structure

    Friend Structure structSalConv
        Dim SalConvType As enumSalConv
        Dim Coefficient As Double
        Dim Exponent As Double

        Friend Sub Initialize()
            SalConvType = enumSalConv.scStdMethods
            Coefficient = 0.0
            Exponent = 0.0
        End Sub
    End Structure

    Friend Structure structNH3Crit
        Dim NH3CritType As enumNH3Crit
        Dim CCC As Double
        Dim CMC As Double

        Friend Sub Initialize()
            'EPA criteria by default
            NH3CritType = enumNH3Crit.EPA
            CCC = 0.035
            CMC = 0.233
        End Sub
    End Structure

    Friend Structure structSubstance
        Dim Flag As Boolean
        Dim Name As String
        Friend Sub Initialize(ByVal ThisName As String)
            Flag = False
            Name = ThisName
        End Sub
    End Structure

    Friend Structure structDOStd
        Dim DOStdType As enumDOStd
        Dim MinDO As Double
        Dim NaturalMult As Double
        Dim SpecialFlag As Boolean
        Dim CalcMinDO As Double
        Dim Notes As String

        Friend Sub Initialize()
            DOStdType = enumDOStd.doGlobal
            MinDO = 5.0
            SpecialFlag = False
            CalcMinDO = 0.0
            NaturalMult = 0.9
            Notes = ""
        End Sub

    End Structure

    Friend Structure structDepth
        Dim InputType As enumInputType
        Dim Depth As Double
        Dim Coefficient As Double
        Dim Exponent As Double
        Dim CalcDepth As Double

        Friend Sub Initialize()
            InputType = enumInputType.itInput
            Depth = 1.0
            Coefficient = 0.0
            Exponent = 0.0
            CalcDepth = 0
        End Sub
    End Structure

    Friend Structure structFlow
        Dim FlowType As enumFlowType     'Input, Calculated from scale factor, or calculated from land use
        Dim Flow As Double              'Current flow input value
        Dim DrainageArea As Double      'Current drainage area input value 
        ''' <summary>
        ''' For example, 50 cfs over a drainage area of 100 gives a Factor of 0.5.
        ''' </summary>
        Dim Factor As Double            'Current flow versus drainage area scale factor input value FlowFactor = Flow/DrainageArea
        Dim CalcFlow As Double          'Current Calculated flow (equals defined flow if FlowType is itInput)
        Dim LandUsePct() As Double      'Current User defined landuse percent for undefined landuse category

        Friend Sub Initialize()
            FlowType = enumFlowType.itInput
            Flow = 0
            DrainageArea = 0
            Factor = 0.5        'This affects return factor for flow factor users (others must add drainage area that sets factor to ~ 0.5 anyway)
            CalcFlow = 0
            ' Slots 0 to 4. Slots 1 to 4 line up with the structProject.LandUse categories, slot 1
            ' being "Open Water".
            ReDim LandUsePct(4)
            LandUsePct(1) = 100 'Default is 100 percent in Open Water (does not contribute flow, but this library allows any category to contribute)
        End Sub
        Friend Function Copy() As structFlow
            Dim OutStruct As New structFlow
            OutStruct.Initialize()
            OutStruct = Me
            ReDim OutStruct.LandUsePct(UBound(LandUsePct))
            Array.Copy(LandUsePct, OutStruct.LandUsePct, LandUsePct.Length)
            Return OutStruct
        End Function
    End Structure

    Friend Structure structDO
        Dim DOType As enumInputType
        Dim DOx As Double
        Dim PctSat As Double
        Dim CalcDO As Double

        Friend Sub Initialize()
            DOType = enumInputType.itInput
            DOx = 0
            PctSat = 90.0
            CalcDO = 0.0
        End Sub
    End Structure

#End Region

#Region "Enumerations"

    Friend Enum enumAdjacentSegment
        arUpstream              'Read upstream adjacent segment
        arDownstream            'Read downstream adjacent segment
    End Enum

    ''' <summary>
    ''' Members take the values 0 to 11 in order, and NumBranchType is sized to match. Inserting a
    ''' member shifts every later value.
    ''' </summary>
    Friend Enum enumBranchType
        btMainStem              'Main stem type branch
        btBranch                'Branch connects to main stem
        btSubBranch             'Sub branch connects to branch
        btSubBranch2            'Sub-sub branch connects to sub branch   NOTE: THIS IS THE ORIGINAL FORMAT THAT GA SAVED IN THIS ENUMERATION
        btSubBranch3            'Sub-how many subs branch
        btSubBranch4            'Sub-how many subs branch
        btSubBranch5            'Sub-how many subs branch
        btSubBranch6            'Sub-how many subs branch
        btSubBranch7            'Sub-how many subs branch
        btSubBranch8            'Sub-how many subs branch
        btSubBranch9            'Sub-how many subs branch
        btSubBranchMax          'Sub-how many subs branch
    End Enum

    Friend Enum enumCplNum
        Null                    'Null  (Not currently used)
        CBOD                    'CBOD Variable Terms
        CBOD2                   'Stage 2 Carbonaceous BOD Variables
        NBOD                    'NBOD Variable Terms
        SOD                     'SOD Variable Terms
        NPR                     'Net Primary Reaeration Terms
    End Enum

    Friend Enum enumDOSatBasis
        sbNull                  'Null
        sbChloride              '(Not used yet)
        sbSalinity              'Use this option for salinity p 184,p 1 (Used in DOSat for None (Atmos press) & STDMethods (Other models))
    End Enum

    Friend Enum enumDOSatEqn
        seNull                  'Null
        seASCE                  'Uses ASCE Method with default Order 2, user entered coefficients
        seStdMethods            'Uses Std. Methods for salinity Correction, Order 1 coefficients
    End Enum

    Friend Enum enumDOStd
        doNone                  'Minimum DO standard not enforced
        doGlobal                'Global Minimum DO standard specified in Standards tab
        doBySegment             'Minimum DO standard input for each segment
        doNatural               'Factor of natural value to maintain.
        doCoastal               'Classic Shellfish Bed type. Computes St DO from mean salinity array as percent versus average of all others.
    End Enum

    Friend Enum enumFlowType                   'EQSYS.GAC OBJCATEFLOW structure valid flow types
        itInput                 'Direct input of flow by the user
        itCalcFactor            'Flow calculated from drainage area and flow factor scale
        itCalcLandUse           'Flow calculated from drainage area and land use distribution
    End Enum

#End Region

End Class
