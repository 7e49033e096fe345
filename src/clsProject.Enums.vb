Partial Friend Class clsProject

    Friend Enum enumInputType
        itInput
        itCalc
    End Enum
    Friend Enum enumNH3Crit
        SiteSpecific
        EPA
    End Enum
    Public Enum enumReportSegmentBranch
        Segment
        Branch
    End Enum
    Friend Enum enumSalConv
        ''' <summary>
        ''' scNull is 0, so an unset conversion setting reads as scNull.
        ''' </summary>
        scNull
        scSiteSpecific
        scStdMethods
    End Enum
    Friend Enum enumVarNum
        ''' <summary>
        ''' Null is 0, the default of any unset variable of this type.
        ''' </summary>
        Null
        CBOD
        CBOD2
        DoDef
        NBOD
        Salinity
        Chloride
        NH3
        Substance
    End Enum
    ''' <summary>
    ''' Members have no explicit values and number from 0 in declaration order, so inserting or
    ''' reordering one shifts every later value; this matters wherever these values are stored or
    ''' used as indexes. SegmentNum through Chloride are the columns a custom table can show, listed by
    ''' value in frmReport's variable list.
    ''' </summary>
    Public Enum enumReportVars
        SegmentNum
        SegmentName
        BranchName
        RMile
        DSSeg_or_Bndry
        Volume
        Length
        Width
        Depth
        Area
        Dispersion
        SumArea
        DepthUsed
        MarshFlowType
        MarshFlowFixed
        MarshFlowDrArea
        MarshFlowFactor
        MarshFlowPct1
        MarshFlowPct2
        MarshFlowPct3
        MarshFlowPct4
        MarshFlowUsedMgd
        MarshCBOD
        MarshCBOD2
        MarshNBOD
        MarshDoDef
        MarshSalinity
        MarshChloride
        MarshNH3
        MarshSubstance
        TempInput
        pHInput
        K1dInput
        KCBOD2Input
        K3dInput
        K2Input
        KSODInput
        KPRInput
        KNH3Input
        KSubstanceInput
        SumFlowSection
        SumFlow
        Velocity
        Temp
        pH
        pH_Used_for_Equil
        DOx
        DoDef
        DoSat
        DoPctSat
        CBOD
        CBOD2
        NBOD
        SalinityPPT
        NH3
        Substance
        K1d
        KCBOD2
        K3d
        K2
        KSOD
        SOD
        KPR
        KNH3
        KSubstance
        CalibrationDepth
        CalibrationFlow
        CalibrationTemp
        CalibrationDOx
        CalibrationDODef
        CalibrationDOSat
        CalibrationCBOD
        CalibrationCBOD2
        CalibrationNBOD
        CalibrationSalinity
        CalibrationChloride
        CalibrationNH3
        CalibrationSubstance
        DoStd
        DoStdNatural
        DoViolation
        CCC
        CMC
        PctUnionized
        NH3Unionized
        NH3Violation
        Salinity
        Chloride
        CalibrationpH
        Alpha
        Beta
        EPrime
        Ai1
        Ai2
        Ai3
        Ai4
        Vk_CBOD
        Vk_CBOD2
        Vk_NBOD
        Vk_DoDef
        Vk_Salinity
        Vk_Chloride
        Vk_NH3
        Vk_Substance
        RHS_CBOD
        RHS_CBOD2
        RHS_NBOD
        RHS_DoDef
        RHS_Salinity
        RHS_Chloride
        RHS_NH3
        RHS_Substance
        Cpl_CBOD
        Cpl_CBOD2
        Cpl_NBOD
        Cpl_SOD
        Cpl_NPR
        Vks
        ResTimeCBOD
        ResTimeConserv
        ''' <summary>
        ''' Null is last, so its value is 120, while an unset variable of this type defaults to 0,
        ''' which is SegmentNum, not Null.
        ''' </summary>
        Null
    End Enum
    Public Enum enumReports
        GeneralInput
        BranchInput
        GeometryInput
        WaterQualityInput
        MarshLoadInput
        MarshFlowInput
        WTFInput
        O2InjInput
        DecayInput
        ReaerationInput
        AllDataInput
        CalculatedSegmentRpt
        ProcessedSegmentRpt
        DecayRatesRpt
        ReaerationRpt
        ResTimeRpt
        AmmoniaRpt
        DoSummaryRpt
        SegmentFinal
        NaturalConditions
        SectionTransport
        SegmentTransport
        RateCoefficients
        CBOD
        CBOD2
        DODeficit
        NBOD
        Salinity
        Chloride
        NH3
        Substance
        DODeficitCouplings
        DOResults
        ''' <summary>
        ''' Brackets let the keyword Custom serve as the member name; code refers to it as Custom.
        ''' </summary>
        [Custom]
    End Enum

End Class
