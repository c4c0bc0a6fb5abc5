/*
 * Declares a COM-visible dual interface made of boolean switches plus a Clear method, with no
 * logic of its own. The get and set of each property share one DispId, so late-bound clients read
 * and write the same dispatch member.
 */
using System;
using System.Runtime.InteropServices;
namespace IxveVo {
    [ComVisible(true)]
    [Guid("BF7643C2-6EFE-4F2D-BD8A-07437995A92F")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface vdActions {
        [DispId(1)]
        bool DisableRedraw {[DispId(1)]get; [DispId(1)]set; }
        [DispId(5)]
        bool DisableUndoWrite {[DispId(5)]get; [DispId(5)]set; }
        [DispId(7)]
        bool EnableAutoFocus {[DispId(7)]get; [DispId(7)]set; }
        [DispId(9)]
        bool DisableXrefToolTips {[DispId(9)]get; [DispId(9)]set; }
        [DispId(16)]
        bool DisableSavePreview {[DispId(16)]get; [DispId(16)]set; }
        [DispId(17)]
        bool IgnoreLockLayers {[DispId(17)]get; [DispId(17)]set; }
        [DispId(30)]
        void Clear();

        [DispId(36)]
        bool EnableFullCircleArc {[DispId(36)]get; [DispId(36)]set; }
        
        [DispId(5083)]
        bool DisableVdrawDxf {[DispId(5083)]get; [DispId(5083)]set; }


        [DispId(5108)]
        bool DisableShowPrinterPaper {[DispId(5108)]get; [DispId(5108)]set; }


        [DispId(3)]
        bool DisableOsnapDialog {[DispId(3)]get; [DispId(3)]set; }
    
        [DispId(5110)]
        bool DisableZoomOnResize { [DispId(5110)]get; [DispId(5110)]set; }


    }
}
