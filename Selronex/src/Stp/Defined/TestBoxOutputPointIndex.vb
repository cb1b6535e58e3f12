Option Explicit On 

Namespace Stp.Defined


    ''' <summary>
    ''' Values are implicit and follow position, so each member's place must match the hex code in
    ''' its comment. None is 0x00 and Reserved136 is 0x88 (136).
    ''' </summary>
    Public Enum TestBoxOutputPointIndex


        ''' <summary>
        ''' None must stay first, because removing it would move every later code down by one.
        ''' </summary>
        None        '0x00	Reserved for future
        ExcResp     '0x01	励磁応答信号
        FbkResp     '0x02	補正応答信号
        SumResp     '0x03	ポストフィルタ応答信号
        Exc1        '0x04	励磁変位＝ZmagDisExc
        PZLo        '0x05	ZmagDisFmz1
        PZ1         '0x06	ZmagDisPst
        PXb1        '0x07	XbearDisPst
        PYb1        '0x08	YbearDisPst
        PXh1        '0x09	XhousDisPst
        PYh1        '0x0A	YhousDisPst
        PZ          '0x0B	ZmagDisZhar
        PXb         '0x0C	XbearDisZhar
        PYb         '0x0D	YbearDisZhar
        PXh         '0x0E	XhousDisZhar
        PYh         '0x0F	YhousDisZhar
        PZAbs       '0x10	ZmagDisZhr2
        PXbAbs      '0x11	XbearDisZhr2
        PYbAbs      '0x12	YbearDisZhr2
        PXhAbs      '0x13	XhousDisZhr2
        PYhAbs      '0x14	YhousDisZhr2
        PZA         '0x15	ZmagDisZhr2 / CONT_VAR02 = 16
        PXbA        '0x16	XbearDisZhr2 / CONT_VAR03 = 16
        PYbA        '0x17	YbearDisZhr2 / CONT_VAR04 = 16
        PXhA        '0x18	XhousDisZhr2 / CONT_VAR05 = 16
        PYhA        '0x19	YhousDisZhr2 / CONT_VAR06 = 16
        FXbV        '0x1A	XbearFrcZpst
        FYbV        '0x1B	YbearFrcZpst
        FXhV        '0x1C	XhousFrcZpst
        FYhV        '0x1D	YhousFrcZpst
        FXbB        '0x1E	XbearFrcZbr2
        FYbB        '0x1F	YbearFrcZbr2
        FXhB        '0x20	XhousFrcZbr2
        FYhB        '0x21	YhousFrcZbr2
        FXbC        '0x22	XbearFrcZcnt
        FYbC        '0x23	YbearFrcZcnt
        FXhC        '0x24	YhousFrcZcnt
        FYhC        '0x25	XhousFrcZcnt
        PXyC        '0x26	XyjyamDsCir
        PYxC        '0x27	YxjyamDsCir
        FXyC        '0x28	FXyZmcir
        FYxC        '0x29	FYxZmcir
        FZ          '0x2A	FzuiZspst
        FXb         '0x2B	FxuiZspst
        FYb         '0x2C	FyuiZspst
        FXh         '0x2D	FxdiZspst
        FYh         '0x2E	FydiZspst
        CZ          '0x2F	CuiZapst
        CXb         '0x30	CxuiZapst
        CYb         '0x31	CyuiZapst
        CXh         '0x32	CxdiZapst
        CYh         '0x33	CydiZapst
        CZp         '0x34	CuipZapst
        CZm         '0x35	CuimZapst
        CXbp        '0x36	CxuipZapst
        CXbm        '0x37	CxuimZapst
        CYbp        '0x38	CyuipZapst
        CYbm        '0x39	CyuimZapst
        CXhp        '0x3A	CxdipZapst
        CXhm        '0x3B	CxdimZapst
        CYhp        '0x3C	CydipZapst
        CYhm        '0x3D	CydimZapst
        IZp1        '0x3E	IuipZacfc
        IZm1        '0x3F	IuimZacfc
        IXbp1       '0x40	IxuipZacfc
        IXbm1       '0x41	IxuimZacfc
        IYbp1       '0x42	IyuipZacfc
        IYbm1       '0x43	IyuimZacfc
        IXhp1       '0x44	IxdipZacfc
        IXhm1       '0x45	IxdimZacfc
        IYhp1       '0x46	IydipZacfc
        IYhm1       '0x47	IydimZacfc
        ''' <summary>
        ''' HzSpd sits at position 72 (0x48). Inserting or removing any member above it would give
        ''' it and every later member the wrong code.
        ''' </summary>
        HzSpd       '0x48	HzSpd
        KswAbsA     '0x49	KswAbsA
        KswAbsR     '0x4A	KswAbsR
        KswKiA      '0x4B	KswKiA
        KswKiR      '0x4C	KswKiR
        KswBqGs1Z   '0x4D	KswBqGs1Z
        KswBqGs2Z   '0x4E	KswBqGs2Z
        KswBqGs1B   '0x4F	KswBqGs1B
        KswBqGs2B   '0x50	KswBqGs2B
        KswBqGs3B   '0x51	KswBqGs3B
        KswBqGs1H   '0x52	KswBqGs1H
        KswBqGs2H   '0x53	KswBqGs2H
        KswBqGs3H   '0x54	KswBqGs3H
        KswVrs      '0x55	KswVrs
        KswBrs      '0x56	KswBrs
        KswXy       '0x57	KswXy
        KswKiPwm    '0x58	KswKiPwm
        PeakPZ1p    '0x59	ZmagDisFmz1p
        PeakPZ1m    '0x5A	ZmagDisFmz1m
        PeakPXb1p   '0x5B	XbearDisFmz1p
        PeakPXb1m   '0x5C	XbearDisFmz1m
        PeakPYb1p   '0x5D	YbearDisFmz1p
        PeakPYb1m   '0x5E	YbearDisFmz1m
        PeakPXh1p   '0x5F	XhousDisFmz1p
        PeakPXh1m   '0x60	XhousDisFmz1m
        PeakPYh1p   '0x61	YhousDisFmz1p
        PeakPYh1m   '0x62	YhousDisFmz1m
        ''' <summary>
        ''' From here the hex codes in the comments are spaced differently, but the values still
        ''' come from position, so CtrUniv1At is 0x63 (99).
        ''' </summary>
        CtrUniv1At  '    	0x63	CtrUniv1At
        VDclink     '    	0x64	VDclink
        PZL         '    	0x65	ZmagDisFmz1
        ExcPZ1      '    	0x66	Losc2Dis
        TempCla03   '    	0x67	TempCla03
        TempCla04   '    	0x68	TempCla04
        PYbL        '    	0x69	BackEmfYbearDisZobs
        ''' <summary>
        ''' Dbg0 and Dbg1 hold codes 0x6A and 0x6B. Removing them would move every later member off
        ''' its code.
        ''' </summary>
        Dbg0        ' 	0x6A	
        Dbg1        ' 		0x6B	
        ExcPXb1     ' 		0x6C	CONT_VAR07
        AngleAbs    ' 		0x6D	AngleAbs
        Yn1PwmYbp   ' 	0x6E	yn1Pwmybp    
        PAb         ' 	0x6F	
        PBb         ' 	0x70	
        PAh         ' 	0x71	
        PBh         ' 	0x72	
        AngleAbs3   ' 		0x73	AngleAbs3 
        PXbAbs3     ' 	0x74	XbearDisZhr2d3    
        PYbAbs3     ' 	0x75	YbearDisZhr2d3    
        PXhAbs3     ' 	0x76	XhousDisZhr2d3    
        PYhAbs3     ' 	0x77	YhousDisZhr2d3    
        SinAbs      ' 	0x78	SinAbs    
        CosAbs      ' 	0x79	CosAbs    
        SinAbs3     ' 	0x7A	SinAbs3   
        CosAbs3     ' 	0x7B	CosAbs3   
        Vib1SXb     ' 	0x7C	Vib1SXbVal    
        Vib1CXb     ' 	0x7D	Vib1CXbVal    
        Vib1SYb     ' 	0x7E	Vib1SYbVal    
        Vib1CYb     ' 	0x7F	Vib1CYbVal    
        Vib1SFb     ' 	0x80	Vib1SFbVal    
        Vib1CFb     ' 	0x81	Vib1CFbVal    
        Vib1SBb     ' 	0x82	Vib1SBbVal    
        Vib1CBb     ' 	0x83	Vib1CBbVal    
        Vib1SXh     ' 	0x84	Vib1SXhVal    
        Vib1CXh     ' 	0x85	Vib1CXhVal    
        Vib1SYh     ' 	0x86	Vib1SYhVal    
        Vib1CYh     ' 	0x87	Vib1CYhVal    
        ''' <summary>
        ''' This is the last code, 0x88. New codes go after it so that earlier values stay fixed.
        ''' </summary>
        Reserved136 ' 0x88
    End Enum


End Namespace
