/*
 * Declares a managed view of a COM reporting control. It holds an IDispatch event interface with a
 * matching delegate type for each event, a report interface for building, drawing on and printing
 * pages, the enumerations for its settings, and a managed interface that extends the report
 * interface. Every call goes through the COM runtime, so each Guid and DispId must match the
 * control's type library exactly.
 */
namespace FBR
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Events arrive through IDispatch::Invoke, so each method is matched by its DispId and not by
    /// its position; OnDeactivate (0xce) and OnDestroy (0xcd) are declared out of numeric order
    /// with no effect.
    /// </summary>
    [ComImport, Guid("163A406E-05E3-4773-9E37-D54F8B3614D8"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IFBRXEvents
    {
        [DispId(0xc9)]
        void OnActivate();
        [DispId(0xca)]
        void OnClick();
        [DispId(0xcb)]
        void OnCreate();
        [DispId(0xcc)]
        void OnDblClick();
        [DispId(0xce)]
        void OnDeactivate();
        [DispId(0xcd)]
        void OnDestroy();
        /// <summary>
        /// Key is passed by reference in both directions, so a handler can change the key code and
        /// the new value goes back to the control.
        /// </summary>
        [DispId(0xcf)]
        void OnKeyPress([In, Out] ref short Key);
        [DispId(0xd0)]
        void OnPaint();
    }

    /// <summary>
    /// Each delegate below has the same signature as the event method of the same name.
    /// </summary>
    [ComVisible(false)]
    public delegate void IFBRXEvents_OnActivateEventHandler();

    [ComVisible(false)]
    public delegate void IFBRXEvents_OnClickEventHandler();

    [ComVisible(false)]
    public delegate void IFBRXEvents_OnCreateEventHandler();

    [ComVisible(false)]
    public delegate void IFBRXEvents_OnDblClickEventHandler();

    [ComVisible(false)]
    public delegate void IFBRXEvents_OnDeactivateEventHandler();

    [ComVisible(false)]
    public delegate void IFBRXEvents_OnDestroyEventHandler();

    [ComVisible(false)]
    public delegate void IFBRXEvents_OnKeyPressEventHandler([In, Out] ref short Key);

    [ComVisible(false)]
    public delegate void IFBRXEvents_OnPaintEventHandler();

    /// <summary>
    /// Without an InterfaceType attribute the interface is treated as dual, so the vtable follows
    /// the declaration order; inserting or reordering members would send early-bound calls to the
    /// wrong method.
    /// </summary>
    [ComImport, Guid("9E94BE5F-4010-43A6-8F07-1FA6F0668231"), TypeLibType((short) 0x1040)]
    public interface IFbReports
    {
        [DispId(0xd1)]
        int BeginDoc();
        [DispId(0xd2)]
        int NewPage();
        [DispId(0xd3)]
        int DrawForm();
        [DispId(0xd4)]
        int EndDoc();
        [DispId(0xd5)]
        void AbortDoc();
        [DispId(0xd6)]
        void Preview();
        [DispId(0xd7)]
        void Print();
        [DispId(0xd8)]
        int setFieldText([MarshalAs(UnmanagedType.BStr)] string AName, [MarshalAs(UnmanagedType.BStr)] string Value);
        [DispId(0xd9)]
        int setFieldLines(int Index, [MarshalAs(UnmanagedType.BStr)] string Name, [MarshalAs(UnmanagedType.BStr)] string Value);
        [DispId(0xdb)]
        void DrawRectangle(double Left, double Top, double Width, double Height, double RoundWidth);
        [DispId(0xdc)]
        void DrawEllipse(double Left, double Top, double Width, double Height);
        [DispId(0xdd)]
        void DrawImage(double Left, double Top, double Width, double Height, [MarshalAs(UnmanagedType.BStr)] string ImagePath);
        [DispId(0xde)]
        void DrawLine(double X1, double Y1, double X2, double Y2);
        [DispId(0xdf)]
        void DrawText(double Left, double Top, [MarshalAs(UnmanagedType.BStr)] string Value);
        /// <summary>
        /// The getter and both setters share DispId 0xe3: let_Font passes the font by value and
        /// set_Font by reference, which are the two property-put forms COM has for an object
        /// property.
        /// </summary>
        [DispId(0xe3)]
        stdole.StdFont Font { [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(0xe3)]
        void let_Font([MarshalAs(UnmanagedType.Interface), In] stdole.StdFont Value);
        [DispId(0xe3)]
        void set_Font([MarshalAs(UnmanagedType.Interface), In] ref stdole.StdFont Value);
    }

    /// <summary>
    /// Only the explicit numeric values reach the control, so members may be listed in any order,
    /// but changing a value changes what the control receives.
    /// </summary>
    [Guid("EFBC2502-7884-4B8F-BDAB-09463284355E")]
    public enum TxActiveFormBorderStyle
    {
        afbNone = 0,
        afbRaised = 3,
        afbSingle = 1,
        afbSunken = 2
    }

    [Guid("CBA29C66-4DD8-45B2-8F87-94025394D27D")]
    public enum TxBrushStyle
    {
        fbBDiagonal = 5,
        fbClear = 0,
        fbCross = 6,
        fbDiagCross = 7,
        fbDot1 = 8,
        fbDot2 = 9,
        fbDot3 = 10,
        fbDot4 = 11,
        fbDot5 = 12,
        fbFDiagonal = 4,
        fbHorizontal = 2,
        fbSolid = 1,
        fbVertical = 3
    }

    /// <summary>
    /// The values of TxCollate, TxColor and TxDuplex equal the Windows DEVMODE constants with the
    /// same names.
    /// </summary>
    [Guid("A3D3E436-AB6C-42A7-B078-9383B360E1CB")]
    public enum TxCollate
    {
        fbDMCOLLATE_FALSE = 0,
        fbDMCOLLATE_TRUE = 1
    }

    [Guid("1E8E86A5-F6C4-484B-B440-0C13CD84734D")]
    public enum TxColor
    {
        fbDMCOLOR_COLOR = 2,
        fbDMCOLOR_MONOCHROME = 1
    }

    [Guid("F8427C9A-F31A-4814-9681-15DB558BBF65")]
    public enum TxDuplex
    {
        fbDMDUP_HORIZONTAL = 3,
        fbDMDUP_SIMPLEX = 1,
        fbDMDUP_VERTICAL = 2
    }

    [Guid("F344DF41-FE16-4765-BA88-682D5A2DFAC9")]
    public enum TxMouseButton
    {
        mbLeft = 0,
        mbMiddle = 2,
        mbRight = 1
    }

    [Guid("9a42c54e-b797-4d6b-9a36-e885c6514140")]
    public enum TxOrientation
    {
        fbLandscape = 1,
        fbPortrait = 0
    }

    [Guid("7389940B-AD8B-4CD1-91F0-49E4ACD947DE")]
    public enum TxPenStyle
    {
        fpClear = 5,
        fpDash = 1,
        fpDashDot = 3,
        fpDashDotDot = 4,
        fpDot = 2,
        fpSolid = 0
    }

    [Guid("3DCCC3E6-5EE8-4CF9-933E-BDFBFC55B1AC")]
    public enum TxPrintScale
    {
        poNone = 0,
        poPrintToFit = 2,
        poProportional = 1
    }

    // The report object that the control hands out (AxFBRX.FbReports): IFbReports plus the
    // layout file, the title and the paper name that every printing form sets.
    public interface FbReports : IFbReports
    {
        /// <summary>
        /// FbReports has no ComImport or Guid, so an implementer supplies these three properties in
        /// addition to every IFbReports member.
        /// </summary>
        string FileName { get; set; }
        string Title { get; set; }
        string PaperName { get; set; }
    }
}
