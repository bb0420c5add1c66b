''' <summary>
''' Greek Letters and some physical symbols for reuse
''' </summary>
''' <remarks></remarks>
Public Enum Greek
    ''' <summary>
    ''' Each value is a Unicode code point, so passing it to ChrW gives the symbol; for example,
    ''' alpha = 945 gives α.
    ''' </summary>
    alpha = 945
    beta = 946
    gamma = 947
    delta = 948
    epsilon = 949
    zeta = 950
    eta = 951
    theta = 952
    iota = 953
    kappa = 954
    lamda = 955
    mu = 956
    nu = 957
    xi = 958
    omicron = 959
    pi = 960
    rho = 961
    sigma_alternativ = 962
    sigma = 963
    tau = 964
    upsilon = 965
    phi = 966
    chi = 967
    psi = 968
    omega = 969

    infinity = 8734

    diagrammversus = 8660
    diagrammparam = 6671

    greaterorequal = 8805
    smallerorequal = 8804
    notequal = 8800

    nambla = 8711
    laplace = 8710

    minus = 8211

    sup0 = 8304
    ''' <summary>
    ''' Superscript one to three are Latin-1 characters, so only sup0 and sup4 to sup9 come from the
    ''' block that starts at 8304.
    ''' </summary>
    sup1 = 185
    sup2 = 178
    sup3 = 179
    sup4 = 8308
    sup5 = 8309
    sup6 = 8310
    sup7 = 8311
    sup8 = 8312
    sup9 = 8313

    ''' <summary>
    ''' The subscripts run without a gap from 8320, so sub n equals sub0 plus n; for example, sub7 =
    ''' 8320 + 7 = 8327.
    ''' </summary>
    sub0 = 8320
    sub1 = 8321
    sub2 = 8322
    sub3 = 8323
    sub4 = 8324
    sub5 = 8325
    sub6 = 8326
    sub7 = 8327
    sub8 = 8328
    sub9 = 8329


End Enum
