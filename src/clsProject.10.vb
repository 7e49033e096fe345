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
    ''' used as indexes.
    ''' </summary>
    Public Enum enumReportVars
        SegmentNum
        SegmentName
        BranchName
        RMile
        Volume
        Length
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
        CalibrationpH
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
        ' SCAFFOLD BEGIN (owner "reports": reconcile)
        Aa
        AmmoniaCCC
        AmmoniaCMC
        AmmoniaREApH
        Bb
        BranchNum
        CBODu
        Cc
        CmCl
        Comment
        DOFinal
        DSSeg_or_Bndry
        Factor
        Flows
        FWFlowDesc
        InputGroup
        K1_20
        K1_T
        K3_20
        K3_T
        Ka
        KcBOD2_20
        KcBOD2_T
        KinfoDesc
        Kinfo_CBOD2
        Kinfo_CBOD2_Mgd
        Kinfo_CBODu
        Kinfo_CBODu_Mgd
        Kinfo_Cl
        Kinfo_Cl_Mgd
        Kinfo_DOCpls
        Kinfo_DOCpls_Bent
        Kinfo_DOCpls_Lbd
        Kinfo_DOCpls_PR
        Kinfo_DOCpls_Shp
        Kinfo_DOCpls_TNH3
        Kinfo_DODef
        Kinfo_DODef_Lbd
        Kinfo_DOi
        Kinfo_DOSat
        Kinfo_NBODu
        Kinfo_NBODu_Mgd
        Kinfo_NH3
        Kinfo_NH3_Mgd
        Kinfo_oxystandard
        Kinfo_Sal
        Kinfo_Sal_Mgd
        Kinfo_Substance
        Kinfo_Substance_Mgd
        Kinh3_20
        Kinh3_T
        Kpr_int
        Ksod_int
        KsubstanceK_20
        KsubstanceK_T
        Land_useName
        Light
        MarshCBODu
        MarshNBODu
        Marsh_DrainageArea
        MOM
        NBODu
        NetPR
        pH_Used_for_Equil
        QEff
        ResidenceTimeConserv
        Runoff
        RunoffCoef
        SegmentDepth
        SegmentVolume
        SequenceNum
        StreamYield_1
        Tamb
        Temperature
        Tm
        TNH3
        Ttotal
        Vol
        Width
        Wind
        ' SCAFFOLD END
        ''' <summary>
        ''' Null is last, so its value is 117, while an unset variable of this type defaults to 0,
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
