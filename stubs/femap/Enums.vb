' Stand-in for FEMAP's API enums: only the members the code uses, with FEMAP's numbering.
Public Enum zReturnCode
    FE_OK = -1
    FE_FAIL = 0
    FE_CANCEL = 2
    FE_NOT_EXIST = 4
End Enum

Public Enum zMessageColor
    FCM_NORMAL = 0
    FCM_WARNING = 2
    FCM_ERROR = 3
End Enum

Public Enum zDataType
    FT_POINT = 3
    FT_CURVE = 4
    FT_SURFACE = 5
    FT_VOLUME = 6
    FT_NODE = 7
    FT_ELEM = 8
    FT_BCO = 18
    FT_SOLID = 39
End Enum

Public Enum zElementType
    FET_L_ROD = 1
    FET_L_BAR = 2
    FET_L_TUBE = 3
    FET_L_LINK = 4
    FET_L_BEAM = 5
    FET_L_SPRING = 6
    FET_L_DOF_SPRING = 7
    FET_L_CURVED_BEAM = 8
    FET_L_GAP = 9
    FET_L_PLOT = 10
    FET_L_SHEAR = 11
    FET_P_SHEAR = 12
    FET_L_MEMBRANE = 13
    FET_P_MEMBRANE = 14
    FET_L_BENDING = 15
    FET_P_BENDING = 16
    FET_L_PLATE = 17
    FET_P_PLATE = 18
    FET_L_PLANE_STRAIN = 19
    FET_P_PLANE_STRAIN = 20
    FET_L_LAMINATE_PLATE = 21
    FET_P_LAMINATE_PLATE = 22
    FET_L_AXISYM = 23
    FET_P_AXISYM = 24
    FET_L_SOLID = 25
    FET_P_SOLID = 26
    FET_L_MASS = 27
    FET_L_MASS_MATRIX = 28
    FET_L_RIGID = 29
    FET_L_GENERAL_MATRIX = 30
    FET_L_CURVED_TUBE = 31
    FET_L_PLOT_PLATE = 32
    FET_L_SLIDE_LINE = 33
    FET_L_CONTACT = 34
    FET_L_AXISYM_SHELL = 35
    FET_P_AXISYM_SHELL = 36
    FET_P_BEAM = 37
    FET_L_WELD = 38
    FET_L_SPRING_TO_GROUND = 41
    FET_L_DOF_SPRING_TO_GROUND = 42
End Enum

Public Enum zFunctionType
    FTB_NONE = 0
    FTB_TIME = 1
    FTB_TEMP = 2
    FTB_STRESSSTRAIN = 4
    FTB_STRAINSTRESS = 13
    FTB_TBLM1LINLIN = 19
End Enum

Public Enum zFieldTemplate
    FT_NONE = 0
End Enum

Public Enum zGroupDefinitionType
    FGD_ELEM_BYPROP = 23
    FGD_ELEM_BYTYPE = 24
End Enum

Public Enum zMaterialType
    FMT_ISO = 0
    FMT_ORTHO2D = 1
    FMT_ORTHO3D = 2
    FMT_ANISO2D = 3
    FMT_ANISO3D = 4
    FMT_HYPER = 5
    FMT_GENERAL = 6
    FMT_FLUID = 7
End Enum

Public Enum zTopologyType
    FTO_TRIA3 = 2
    FTO_TRIA6 = 3
    FTO_QUAD4 = 4
    FTO_QUAD8 = 5
    FTO_TETRA4 = 6
    FTO_WEDGE6 = 7
    FTO_BRICK8 = 8
    FTO_TETRA10 = 10
    FTO_WEDGE15 = 11
    FTO_BRICK20 = 12
End Enum

Public Enum zConnectionPropType
    FCPT_CONTACT = 0
End Enum

Public Enum zConnectionRegionType
    FRT_CONNECTION = 0
End Enum
