/*
 * Wraps a COM ActiveX control, named by the class id in the attribute and constructor, so it can
 * sit on a Windows Forms surface. The only state is the ocx field, which AttachInterfaces fills by
 * casting the object AxHost creates to the control's interface. Every public property accessor and
 * method first checks that field and throws InvalidActiveXStateException while it is null.
 * Otherwise it forwards the call unchanged, with no conversion, caching or validation. So the
 * control must be created and attached before any member is used, and any rules about values or
 * call order are enforced by the control, not here.
 */
using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxJVRLIB100Lib
{
    /// <summary>
    /// AxJvrlib100Ctl
    /// </summary>
    [
    System.ComponentModel.DesignTimeVisible(true),
    AxHost.ClsidAttribute("{5df24d20-0e90-4293-80f5-b1770f59fb24}")
    ]
    public class AxJvrlib100Ctl : AxHost
    {
        /// <summary>
        /// Holds the typed interface to the hosted control and is the wrapper's only state. It is
        /// null from construction until AttachInterfaces succeeds. It stays null if the cast there
        /// fails, and in that case every property and method below throws
        /// InvalidActiveXStateException instead of reaching the control.
        /// </summary>
        JVRLIB100Lib.IJvrlib100Ctl ocx;
        
        /// <summary>
        /// Passes the same class id string that ClsidAttribute declares, and AxHost uses it to
        /// create the underlying object. Nothing else is set here, so ocx is still null when this
        /// constructor returns; members become usable only after AxHost calls AttachInterfaces.
        /// </summary>
        public AxJvrlib100Ctl() : base("5df24d20-0e90-4293-80f5-b1770f59fb24")
        {
        }
        
		/// <summary>
		/// AllJobInfo
		/// </summary>
		[DispId(1), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String AllJobInfo
		{
			// Read-only: the property has no setter, so assigning AllJobInfo from calling code
			// fails to compile rather than failing at run time.
			get
			{
				// The name passed to the exception matches the property name, and the kind marks a
				// read. A failure before attachment therefore reports which member was touched and
				// how, without any call reaching the control.
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AllJobInfo", AxHost.ActiveXInvokeKind.PropertyGet);
				// No value is cached in the wrapper. Each read makes a fresh call through the
				// interface, so two reads can return different strings if the control's state
				// changed between them.
				return ocx.AllJobInfo	;
			}
		}

		/// <summary>
		/// AllPrinterNames
		/// </summary>
		[DispId(2), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String AllPrinterNames
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AllPrinterNames", AxHost.ActiveXInvokeKind.PropertyGet);
				// The string comes back exactly as the control returns it. The wrapper does no
				// splitting or parsing, so any structure inside it has to be handled by the
				// caller.
				return ocx.AllPrinterNames	;
			}
		}

		/// <summary>
		/// BackMode
		/// </summary>
		[DispId(3), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 BackMode
		{
			// Getter and setter are separate calls on the interface. Reading the property back
			// after setting it returns whatever the control then reports, which need not equal the
			// value written.
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("BackMode", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.BackMode	;
			}
			set
			{
				// The setter checks with PropertySet rather than PropertyGet, so the exception
				// raised before attachment says a write was attempted.
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("BackMode", AxHost.ActiveXInvokeKind.PropertySet);
				// The Int32 reaches the control as is. There is no range check here, so zero,
				// negative or out-of-range values are accepted by the wrapper and left to the
				// control to handle.
				ocx.BackMode = value;
			}
		}

		/// <summary>
		/// Barcode
		/// </summary>
		[DispId(4), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String Barcode
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("Barcode", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string: the getter is the only way to get this value through the
				// wrapper.
				return ocx.Barcode	;
			}
		}

		/// <summary>
		/// BkColor
		/// </summary>
		[DispId(5), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 BkColor
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("BkColor", AxHost.ActiveXInvokeKind.PropertyGet);
				// Exposed as a raw Int32 rather than a System.Drawing.Color. Callers that hold a
				// Color must do any conversion themselves before setting it or after reading it.
				return ocx.BkColor	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("BkColor", AxHost.ActiveXInvokeKind.PropertySet);
				// Whatever integer is assigned is forwarded without masking or conversion, so the
				// bit layout the control expects is the caller's responsibility.
				ocx.BkColor = value;
			}
		}

		/// <summary>
		/// CharOverFlow
		/// </summary>
		[DispId(6), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 CharOverFlow
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("CharOverFlow", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 in both directions. For example, reading CharOverFlow right after
				// assigning 2 calls the control's getter rather than returning a stored 2 from
				// this class.
				return ocx.CharOverFlow	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("CharOverFlow", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.CharOverFlow = value;
			}
		}

		/// <summary>
		/// ColorMode
		/// </summary>
		[DispId(7), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 ColorMode
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ColorMode", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read after attachment and before any assignment, this returns whatever default
				// the control itself holds, since the wrapper keeps no defaults of its own.
				return ocx.ColorMode	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ColorMode", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.ColorMode = value;
			}
		}

		/// <summary>
		/// Copies
		/// </summary>
		[DispId(8), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 Copies
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("Copies", AxHost.ActiveXInvokeKind.PropertyGet);
				// Every read is a COM call through ocx. Reading this inside a tight loop costs one
				// interop round trip per read.
				return ocx.Copies	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("Copies", AxHost.ActiveXInvokeKind.PropertySet);
				// Traced: with ocx attached, Copies = 3 passes 3 straight to the control. With ocx
				// still null, the same assignment throws InvalidActiveXStateException("Copies",
				// PropertySet) and the control is never called. A value of 0 or -1 is forwarded
				// just like 3.
				ocx.Copies = value;
			}
		}

		/// <summary>
		/// DocName
		/// </summary>
		[DispId(9), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String DocName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DocName", AxHost.ActiveXInvokeKind.PropertyGet);
				// The wrapper adds nothing to the returned string, such as trimming or a
				// null-to-empty change.
				return ocx.DocName	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DocName", AxHost.ActiveXInvokeKind.PropertySet);
				// A null string is passed through as null. Whether the control accepts it is
				// decided by the control, not by this wrapper.
				ocx.DocName = value;
			}
		}

		/// <summary>
		/// DrawFormMode
		/// </summary>
		[DispId(10), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 DrawFormMode
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawFormMode", AxHost.ActiveXInvokeKind.PropertyGet);
				// Plain forwarding getter for an Int32 mode value, guarded by the same null check.
				return ocx.DrawFormMode	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawFormMode", AxHost.ActiveXInvokeKind.PropertySet);
				// Any integer is forwarded unchanged, so meaningful mode values must come from the
				// control's own definitions.
				ocx.DrawFormMode = value;
			}
		}

		/// <summary>
		/// FieldName
		/// </summary>
		[DispId(11), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String FieldName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FieldName", AxHost.ActiveXInvokeKind.PropertyGet);
				// The setter and getter on FieldName are independent COM calls. Read-only
				// properties such as FieldEx through FieldSy are fetched separately and are not
				// refreshed by this setter on the wrapper side.
				return ocx.FieldName	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FieldName", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwards the name unchanged. Case, whitespace and null are not normalised here,
				// so a name that differs only in case reaches the control exactly as given.
				ocx.FieldName = value;
			}
		}

		/// <summary>
		/// FieldEx
		/// </summary>
		[DispId(12), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FieldEx
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FieldEx", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32, one of four companion values (FieldEx, FieldEy, FieldSx,
				// FieldSy) that the wrapper fetches one at a time. Reading all four costs four
				// separate interface calls, and nothing here makes them a consistent snapshot.
				return ocx.FieldEx	;
			}
		}

		/// <summary>
		/// FieldEy
		/// </summary>
		[DispId(13), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FieldEy
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FieldEy", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only. Like its siblings it has no setter, so these values can only be read
				// back from the control.
				return ocx.FieldEy	;
			}
		}

		/// <summary>
		/// FieldSx
		/// </summary>
		[DispId(14), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FieldSx
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FieldSx", AxHost.ActiveXInvokeKind.PropertyGet);
				// Same guard and forwarding as FieldEx. Any ordering relation among the four
				// values is not checked by the wrapper.
				return ocx.FieldSx	;
			}
		}

		/// <summary>
		/// FieldSy
		/// </summary>
		[DispId(15), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FieldSy
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FieldSy", AxHost.ActiveXInvokeKind.PropertyGet);
				// Last of the four read-only Int32 values. Each returns independently of the
				// others.
				return ocx.FieldSy	;
			}
		}

		/// <summary>
		/// FillPattern
		/// </summary>
		[DispId(16), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FillPattern
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FillPattern", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 pattern value returned exactly as reported by the control.
				return ocx.FillPattern	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FillPattern", AxHost.ActiveXInvokeKind.PropertySet);
				// The value is forwarded without a range check, so an unknown pattern number is
				// left for the control to reject or accept.
				ocx.FillPattern = value;
			}
		}

		/// <summary>
		/// FontAngle
		/// </summary>
		[DispId(17), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FontAngle
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontAngle", AxHost.ActiveXInvokeKind.PropertyGet);
				// Returned as a plain Int32. The wrapper applies no unit conversion or
				// normalisation, so a value read back is whatever integer the control stores.
				return ocx.FontAngle	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontAngle", AxHost.ActiveXInvokeKind.PropertySet);
				// For example, assigning 450 or -90 reaches the control unchanged; no wrapping
				// into a fixed range happens here.
				ocx.FontAngle = value;
			}
		}

		/// <summary>
		/// FontBold
		/// </summary>
		[DispId(18), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FontBold
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontBold", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 rather than bool, so callers read and write integers. Any mapping to true
				// or false has to be done by the caller.
				return ocx.FontBold	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontBold", AxHost.ActiveXInvokeKind.PropertySet);
				// A non-zero value other than 1 is forwarded as is. How the control treats such
				// values is not decided here.
				ocx.FontBold = value;
			}
		}

		/// <summary>
		/// FontItalic
		/// </summary>
		[DispId(19), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FontItalic
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontItalic", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 flag, read straight from the control like FontBold.
				return ocx.FontItalic	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontItalic", AxHost.ActiveXInvokeKind.PropertySet);
				// Same forwarding rule as the FontBold setter: the integer is passed through
				// unchanged.
				ocx.FontItalic = value;
			}
		}

		/// <summary>
		/// FontName
		/// </summary>
		[DispId(20), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String FontName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontName", AxHost.ActiveXInvokeKind.PropertyGet);
				// Returns the font name string the control currently holds; the wrapper does not
				// check that the font exists on the system.
				return ocx.FontName	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontName", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded unchanged. An unknown or misspelt font name is not detected by the
				// wrapper.
				ocx.FontName = value;
			}
		}

		/// <summary>
		/// FontScale
		/// </summary>
		[DispId(21), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FontScale
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontScale", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read straight from the control with no scaling applied by the wrapper.
				return ocx.FontScale	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontScale", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded as given. Zero or negative scale values are not filtered here.
				ocx.FontScale = value;
			}
		}

		/// <summary>
		/// FontSize
		/// </summary>
		[DispId(22), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FontSize
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontSize", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 size read back from the control. The wrapper attaches no unit to it.
				return ocx.FontSize	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FontSize", AxHost.ActiveXInvokeKind.PropertySet);
				// For example, assigning 12 sends 12 to the control. A size of 0 is forwarded too,
				// since there is no lower bound check.
				ocx.FontSize = value;
			}
		}

		/// <summary>
		/// FormComment
		/// </summary>
		[DispId(23), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String FormComment
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormComment", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string, fetched fresh from the control on each access.
				return ocx.FormComment	;
			}
		}

		/// <summary>
		/// FormCreator
		/// </summary>
		[DispId(24), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String FormCreator
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormCreator", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string. The wrapper gives no way to change it.
				return ocx.FormCreator	;
			}
		}

		/// <summary>
		/// FormHeight
		/// </summary>
		[DispId(25), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FormHeight
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormHeight", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32. It pairs with FormWidth below, but each is its own interface
				// call.
				return ocx.FormHeight	;
			}
		}

		/// <summary>
		/// FormName
		/// </summary>
		[DispId(26), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String FormName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormName", AxHost.ActiveXInvokeKind.PropertyGet);
				// Reads back the control's current value, which may differ from what was last
				// assigned if the control adjusted it.
				return ocx.FormName	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormName", AxHost.ActiveXInvokeKind.PropertySet);
				// The name string is forwarded untouched. Combining it with FormPath, if the
				// control does so, happens inside the control.
				ocx.FormName = value;
			}
		}

		/// <summary>
		/// FormOrient
		/// </summary>
		[DispId(27), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FormOrient
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormOrient", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32 reported by the control.
				return ocx.FormOrient	;
			}
		}

		/// <summary>
		/// FormPath
		/// </summary>
		[DispId(28), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String FormPath
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormPath", AxHost.ActiveXInvokeKind.PropertyGet);
				// Returned as the control holds it. No path normalisation or existence check is
				// done here.
				return ocx.FormPath	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormPath", AxHost.ActiveXInvokeKind.PropertySet);
				// The path is forwarded unchanged. Relative paths, trailing separators and null
				// are not resolved or checked by the wrapper.
				ocx.FormPath = value;
			}
		}

		/// <summary>
		/// FormScale
		/// </summary>
		[DispId(29), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FormScale
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormScale", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read straight through, like the other scale values.
				return ocx.FormScale	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormScale", AxHost.ActiveXInvokeKind.PropertySet);
				// Any integer is accepted by the wrapper, including zero.
				ocx.FormScale = value;
			}
		}

		/// <summary>
		/// FormSize
		/// </summary>
		[DispId(30), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FormSize
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormSize", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32. No setter exists in this wrapper.
				return ocx.FormSize	;
			}
		}

		/// <summary>
		/// FormTitle
		/// </summary>
		[DispId(31), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String FormTitle
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormTitle", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string, like FormComment and FormCreator.
				return ocx.FormTitle	;
			}
		}

		/// <summary>
		/// FormWidth
		/// </summary>
		[DispId(32), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FormWidth
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormWidth", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32 partner of FormHeight. Reading both takes two separate calls.
				return ocx.FormWidth	;
			}
		}

		/// <summary>
		/// FrColor
		/// </summary>
		[DispId(33), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FrColor
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FrColor", AxHost.ActiveXInvokeKind.PropertyGet);
				// Raw Int32 like BkColor. No Color conversion is done here.
				return ocx.FrColor	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FrColor", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded unchanged, with the same caller-side conversion rule as BkColor.
				ocx.FrColor = value;
			}
		}

		/// <summary>
		/// FromPage
		/// </summary>
		[DispId(34), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FromPage
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FromPage", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 page number read from the control.
				return ocx.FromPage	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FromPage", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without checking it against ToPage, MinPage or MaxPage. A FromPage
				// above ToPage is passed on, and the control decides what to do with it.
				ocx.FromPage = value;
			}
		}

		/// <summary>
		/// GridSeparator
		/// </summary>
		[DispId(35), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String GridSeparator
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("GridSeparator", AxHost.ActiveXInvokeKind.PropertyGet);
				// Returns the separator string as stored by the control.
				return ocx.GridSeparator	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("GridSeparator", AxHost.ActiveXInvokeKind.PropertySet);
				// Any string, including an empty one or one with several characters, is forwarded
				// as given.
				ocx.GridSeparator = value;
			}
		}

		/// <summary>
		/// ImageFileName
		/// </summary>
		[DispId(36), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String ImageFileName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ImageFileName", AxHost.ActiveXInvokeKind.PropertyGet);
				// String read back from the control. Its relation to ImagePath is not handled
				// here.
				return ocx.ImageFileName	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ImageFileName", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded unchanged; whether the file exists is not checked by the wrapper.
				ocx.ImageFileName = value;
			}
		}

		/// <summary>
		/// ImageHeight
		/// </summary>
		[DispId(37), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 ImageHeight
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ImageHeight", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read straight through.
				return ocx.ImageHeight	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ImageHeight", AxHost.ActiveXInvokeKind.PropertySet);
				// No lower bound is applied here, so 0 or negative heights reach the control.
				ocx.ImageHeight = value;
			}
		}

		/// <summary>
		/// ImagePath
		/// </summary>
		[DispId(38), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String ImagePath
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ImagePath", AxHost.ActiveXInvokeKind.PropertyGet);
				// Path string returned exactly as the control reports it.
				return ocx.ImagePath	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ImagePath", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded untouched, the same as FormPath.
				ocx.ImagePath = value;
			}
		}

		/// <summary>
		/// ImageWidth
		/// </summary>
		[DispId(39), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 ImageWidth
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ImageWidth", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 partner of ImageHeight, read with its own call.
				return ocx.ImageWidth	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ImageWidth", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without validation, as with ImageHeight.
				ocx.ImageWidth = value;
			}
		}

		/// <summary>
		/// JobId
		/// </summary>
		[DispId(40), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 JobId
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("JobId", AxHost.ActiveXInvokeKind.PropertyGet);
				// Reads the job id the control currently holds. LastJobId below is a separate
				// read-only value.
				return ocx.JobId	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("JobId", AxHost.ActiveXInvokeKind.PropertySet);
				// Writable, unlike LastJobId. Any integer is forwarded, and the wrapper does not
				// check that a job with that id exists.
				ocx.JobId = value;
			}
		}

		/// <summary>
		/// JobInfo
		/// </summary>
		[DispId(41), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String JobInfo
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("JobInfo", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string, fetched fresh on each read, so its content reflects the
				// control's state at that moment.
				return ocx.JobInfo	;
			}
		}

		/// <summary>
		/// JobStatus
		/// </summary>
		[DispId(42), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 JobStatus
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("JobStatus", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 status read from the control each time; there is no event or polling in
				// this class.
				return ocx.JobStatus	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("JobStatus", AxHost.ActiveXInvokeKind.PropertySet);
				// The status is writable through the wrapper, and the integer is forwarded as is.
				ocx.JobStatus = value;
			}
		}

		/// <summary>
		/// LastDllError
		/// </summary>
		[DispId(43), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LastDllError
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LastDllError", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32 error code kept by the control. The wrapper neither resets it
				// nor turns it into an exception.
				return ocx.LastDllError	;
			}
		}

		/// <summary>
		/// LastJobId
		/// </summary>
		[DispId(44), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LastJobId
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LastJobId", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only. It can be compared with JobId, which is both readable and writable.
				return ocx.LastJobId	;
			}
		}

		/// <summary>
		/// LeftMargin
		/// </summary>
		[DispId(45), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LeftMargin
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LeftMargin", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 margin read straight through.
				return ocx.LeftMargin	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LeftMargin", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded with no clamping. For example, -10 reaches the control as -10.
				ocx.LeftMargin = value;
			}
		}

		/// <summary>
		/// LineStyle
		/// </summary>
		[DispId(46), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LineStyle
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LineStyle", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 style value read from the control.
				return ocx.LineStyle	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LineStyle", AxHost.ActiveXInvokeKind.PropertySet);
				// Any integer is forwarded, including values the control may not define.
				ocx.LineStyle = value;
			}
		}

		/// <summary>
		/// LineWidth
		/// </summary>
		[DispId(47), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LineWidth
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LineWidth", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 width read from the control.
				return ocx.LineWidth	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LineWidth", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded unchanged; a width of 0 is not rejected here.
				ocx.LineWidth = value;
			}
		}

		/// <summary>
		/// MaxPage
		/// </summary>
		[DispId(48), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 MaxPage
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("MaxPage", AxHost.ActiveXInvokeKind.PropertyGet);
				// Paired with MinPage. Each is read with its own call and neither is checked
				// against the other.
				return ocx.MaxPage	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("MaxPage", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without comparing it to MinPage, so a MaxPage below MinPage is passed
				// on.
				ocx.MaxPage = value;
			}
		}

		/// <summary>
		/// MinPage
		/// </summary>
		[DispId(49), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 MinPage
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("MinPage", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read straight through, like MaxPage.
				return ocx.MinPage	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("MinPage", AxHost.ActiveXInvokeKind.PropertySet);
				// Same rule as MaxPage: there is no ordering check in the wrapper.
				ocx.MinPage = value;
			}
		}

		/// <summary>
		/// NumOverFlow
		/// </summary>
		[DispId(50), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String NumOverFlow
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("NumOverFlow", AxHost.ActiveXInvokeKind.PropertyGet);
				// Declared as String, unlike CharOverFlow which is Int32. Code that reads both
				// must handle the different types.
				return ocx.NumOverFlow	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("NumOverFlow", AxHost.ActiveXInvokeKind.PropertySet);
				// The string is forwarded as given, with no conversion to a number here.
				ocx.NumOverFlow = value;
			}
		}

		/// <summary>
		/// OutDevice
		/// </summary>
		[DispId(51), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 OutDevice
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("OutDevice", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 selector read from the control.
				return ocx.OutDevice	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("OutDevice", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded unchanged. Which outputs later calls such as EndDoc produce, if any,
				// is decided inside the control.
				ocx.OutDevice = value;
			}
		}

		/// <summary>
		/// OutFileName
		/// </summary>
		[DispId(52), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String OutFileName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("OutFileName", AxHost.ActiveXInvokeKind.PropertyGet);
				// The file name string comes back as stored by the control.
				return ocx.OutFileName	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("OutFileName", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded untouched; whether the target can be written is not checked by the
				// wrapper.
				ocx.OutFileName = value;
			}
		}

		/// <summary>
		/// OutLine
		/// </summary>
		[DispId(53), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 OutLine
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("OutLine", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read straight through.
				return ocx.OutLine	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("OutLine", AxHost.ActiveXInvokeKind.PropertySet);
				// The integer is forwarded without interpretation.
				ocx.OutLine = value;
			}
		}

		/// <summary>
		/// PageKey
		/// </summary>
		[DispId(54), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String PageKey
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PageKey", AxHost.ActiveXInvokeKind.PropertyGet);
				// String read from the control on each access.
				return ocx.PageKey	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PageKey", AxHost.ActiveXInvokeKind.PropertySet);
				// Any string, including an empty one, is forwarded as is.
				ocx.PageKey = value;
			}
		}

		/// <summary>
		/// PageNo
		/// </summary>
		[DispId(55), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PageNo
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PageNo", AxHost.ActiveXInvokeKind.PropertyGet);
				// The current page number as the control reports it. It can change between reads
				// if drawing calls run in between.
				return ocx.PageNo	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PageNo", AxHost.ActiveXInvokeKind.PropertySet);
				// Writable. The value is not checked against PageCount or the page range here.
				ocx.PageNo = value;
			}
		}

		/// <summary>
		/// PrinterDevMode
		/// </summary>
		[DispId(56), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String PrinterDevMode
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterDevMode", AxHost.ActiveXInvokeKind.PropertyGet);
				// Returned as a String. Any binary structure it stands for is carried by the
				// control's encoding, not decoded here.
				return ocx.PrinterDevMode	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterDevMode", AxHost.ActiveXInvokeKind.PropertySet);
				// The string is forwarded exactly as given, so a value read from one wrapper can
				// be passed to another without change.
				ocx.PrinterDevMode = value;
			}
		}

		/// <summary>
		/// PrinterName
		/// </summary>
		[DispId(57), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String PrinterName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterName", AxHost.ActiveXInvokeKind.PropertyGet);
				// Reads the name the control is currently set to use.
				return ocx.PrinterName	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterName", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded unchanged. This wrapper does not check the name against
				// AllPrinterNames.
				ocx.PrinterName = value;
			}
		}

		/// <summary>
		/// PrnHdc
		/// </summary>
		[DispId(58), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PrnHdc
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrnHdc", AxHost.ActiveXInvokeKind.PropertyGet);
				// Declared as Int32 in both directions. The wrapper does not widen it, so callers
				// must not assume a pointer-sized type here.
				return ocx.PrnHdc	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrnHdc", AxHost.ActiveXInvokeKind.PropertySet);
				// The Int32 is forwarded as is. The wrapper does not take ownership of whatever
				// the value refers to, so its lifetime is left to the caller.
				ocx.PrnHdc = value;
			}
		}

		/// <summary>
		/// SetPrinter
		/// </summary>
		[DispId(59), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 SetPrinter
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetPrinter", AxHost.ActiveXInvokeKind.PropertyGet);
				// Despite the method-like name, this is an Int32 property with a getter and
				// setter, not a method.
				return ocx.SetPrinter	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetPrinter", AxHost.ActiveXInvokeKind.PropertySet);
				// Assigning forwards the integer; the wrapper triggers nothing else.
				ocx.SetPrinter = value;
			}
		}

		/// <summary>
		/// Temporary
		/// </summary>
		[DispId(60), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 Temporary
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("Temporary", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read straight through.
				return ocx.Temporary	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("Temporary", AxHost.ActiveXInvokeKind.PropertySet);
				// Any integer is forwarded without interpretation.
				ocx.Temporary = value;
			}
		}

		/// <summary>
		/// ToPage
		/// </summary>
		[DispId(61), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 ToPage
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ToPage", AxHost.ActiveXInvokeKind.PropertyGet);
				// End of the page range, read from the control.
				return ocx.ToPage	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ToPage", AxHost.ActiveXInvokeKind.PropertySet);
				// Not compared with FromPage here; any range checking happens in the control.
				ocx.ToPage = value;
			}
		}

		/// <summary>
		/// TopMargin
		/// </summary>
		[DispId(62), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 TopMargin
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TopMargin", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 margin, the partner of LeftMargin.
				return ocx.TopMargin	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TopMargin", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded unchanged, with no clamping, as with LeftMargin.
				ocx.TopMargin = value;
			}
		}

		/// <summary>
		/// WinHdc
		/// </summary>
		[DispId(63), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 WinHdc
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("WinHdc", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 in both directions, like PrnHdc. The wrapper does no widening or
				// conversion.
				return ocx.WinHdc	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("WinHdc", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded as is, and not owned or released by the wrapper.
				ocx.WinHdc = value;
			}
		}

		/// <summary>
		/// PageCount
		/// </summary>
		[DispId(65), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PageCount
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PageCount", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only count reported by the control. It can differ between reads if pages
				// are added meanwhile.
				return ocx.PageCount	;
			}
		}

		/// <summary>
		/// FormXMargin
		/// </summary>
		[DispId(66), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FormXMargin
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormXMargin", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32 fetched on each access.
				return ocx.FormXMargin	;
			}
		}

		/// <summary>
		/// FormYMargin
		/// </summary>
		[DispId(67), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 FormYMargin
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormYMargin", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only partner of FormXMargin, read with its own call.
				return ocx.FormYMargin	;
			}
		}

		/// <summary>
		/// PrinterXMargin
		/// </summary>
		[DispId(68), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PrinterXMargin
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterXMargin", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32 reported by the control.
				return ocx.PrinterXMargin	;
			}
		}

		/// <summary>
		/// PrinterYMargin
		/// </summary>
		[DispId(69), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PrinterYMargin
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterYMargin", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only partner of PrinterXMargin.
				return ocx.PrinterYMargin	;
			}
		}

		/// <summary>
		/// FormQuery
		/// </summary>
		[DispId(70), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String FormQuery
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FormQuery", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string that the caller has to parse; the wrapper returns it as is.
				return ocx.FormQuery	;
			}
		}

		/// <summary>
		/// FieldQuery
		/// </summary>
		[DispId(71), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String FieldQuery
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FieldQuery", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string, returned as the control reports it without parsing.
				return ocx.FieldQuery	;
			}
		}

		/// <summary>
		/// LabelPrint
		/// </summary>
		[DispId(72), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LabelPrint
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LabelPrint", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32, so it cannot be switched through this property.
				return ocx.LabelPrint	;
			}
		}

		/// <summary>
		/// LabelNo
		/// </summary>
		[DispId(73), Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LabelNo
		{
			// Write-only and hidden from the property grid by Browsable(false). There is no
			// getter, so the value sent cannot be read back through this wrapper.
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LabelNo", AxHost.ActiveXInvokeKind.PropertySet);
				// The integer is forwarded unchanged, with no range check against LabelHNo or
				// LabelVNo.
				ocx.LabelNo = value;
			}
		}

		/// <summary>
		/// LabelHNo
		/// </summary>
		[DispId(74), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LabelHNo
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LabelHNo", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32, one of a group of label values (LabelHNo, LabelVNo, LabelWidth,
				// LabelHeight, LabelHGap, LabelVGap), each fetched with its own call.
				return ocx.LabelHNo	;
			}
		}

		/// <summary>
		/// LabelVNo
		/// </summary>
		[DispId(75), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LabelVNo
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LabelVNo", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only partner of LabelHNo.
				return ocx.LabelVNo	;
			}
		}

		/// <summary>
		/// LabelWidth
		/// </summary>
		[DispId(76), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LabelWidth
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LabelWidth", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32 from the control.
				return ocx.LabelWidth	;
			}
		}

		/// <summary>
		/// LabelHeight
		/// </summary>
		[DispId(77), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LabelHeight
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LabelHeight", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only partner of LabelWidth.
				return ocx.LabelHeight	;
			}
		}

		/// <summary>
		/// LabelHGap
		/// </summary>
		[DispId(78), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LabelHGap
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LabelHGap", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32 from the control.
				return ocx.LabelHGap	;
			}
		}

		/// <summary>
		/// LabelVGap
		/// </summary>
		[DispId(79), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 LabelVGap
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("LabelVGap", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only partner of LabelHGap.
				return ocx.LabelVGap	;
			}
		}

		/// <summary>
		/// FieldInfo
		/// </summary>
		[DispId(80), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String FieldInfo
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("FieldInfo", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string, fetched fresh on each read.
				return ocx.FieldInfo	;
			}
		}

		/// <summary>
		/// PrintMode
		/// </summary>
		[DispId(81), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PrintMode
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrintMode", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 mode read straight from the control.
				return ocx.PrintMode	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrintMode", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without interpretation, like the other mode setters.
				ocx.PrintMode = value;
			}
		}

		/// <summary>
		/// PdfData
		/// </summary>
		[DispId(82), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Object PdfData
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PdfData", AxHost.ActiveXInvokeKind.PropertyGet);
				// Returned as System.Object, so the caller has to cast it to the runtime type the
				// control supplies. The wrapper does not copy or convert the value.
				return ocx.PdfData	;
			}
		}

		/// <summary>
		/// BookMark
		/// </summary>
		[DispId(83), Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String BookMark
		{
			// Write-only and hidden from the property grid. No getter exists, so what was sent
			// cannot be read back here.
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("BookMark", AxHost.ActiveXInvokeKind.PropertySet);
				// The string is forwarded unchanged; null and empty strings are not filtered.
				ocx.BookMark = value;
			}
		}

		/// <summary>
		/// CharacterSet
		/// </summary>
		[DispId(84), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 CharacterSet
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("CharacterSet", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read straight through.
				return ocx.CharacterSet	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("CharacterSet", AxHost.ActiveXInvokeKind.PropertySet);
				// Any integer is forwarded without checks.
				ocx.CharacterSet = value;
			}
		}

		/// <summary>
		/// GridCols
		/// </summary>
		[DispId(85), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 GridCols
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("GridCols", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only count from the control, paired with GridRows.
				return ocx.GridCols	;
			}
		}

		/// <summary>
		/// GridRows
		/// </summary>
		[DispId(86), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 GridRows
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("GridRows", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only partner of GridCols, read with its own call.
				return ocx.GridRows	;
			}
		}

		/// <summary>
		/// PrinterError
		/// </summary>
		[DispId(87), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PrinterError
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterError", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32 kept separately from LastDllError. Neither one is turned into an
				// exception by the wrapper.
				return ocx.PrinterError	;
			}
		}

		/// <summary>
		/// SectionHeight
		/// </summary>
		[DispId(88), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 SectionHeight
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SectionHeight", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32 reported by the control.
				return ocx.SectionHeight	;
			}
		}

		/// <summary>
		/// CurrentTop
		/// </summary>
		[DispId(89), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 CurrentTop
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("CurrentTop", AxHost.ActiveXInvokeKind.PropertyGet);
				// Changes as the control lays things out, so read it right before relying on it.
				return ocx.CurrentTop	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("CurrentTop", AxHost.ActiveXInvokeKind.PropertySet);
				// Writable. The value is forwarded unchanged, with no comparison against page
				// size.
				ocx.CurrentTop = value;
			}
		}

		/// <summary>
		/// DrawWidth
		/// </summary>
		[DispId(90), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 DrawWidth
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawWidth", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only Int32 from the control.
				return ocx.DrawWidth	;
			}
		}

		/// <summary>
		/// DrawHeight
		/// </summary>
		[DispId(91), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 DrawHeight
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawHeight", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only partner of DrawWidth.
				return ocx.DrawHeight	;
			}
		}

		/// <summary>
		/// SectionKey
		/// </summary>
		[DispId(92), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String SectionKey
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SectionKey", AxHost.ActiveXInvokeKind.PropertyGet);
				// String read straight from the control.
				return ocx.SectionKey	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SectionKey", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded as given. Whether DrawSection uses this key is decided by the control.
				ocx.SectionKey = value;
			}
		}

		/// <summary>
		/// PrinterDefaultName
		/// </summary>
		[DispId(93), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String PrinterDefaultName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterDefaultName", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only. It can differ from PrinterName, which is the writable value.
				return ocx.PrinterDefaultName	;
			}
		}

		/// <summary>
		/// Collate
		/// </summary>
		[DispId(94), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 Collate
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("Collate", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 rather than bool, read straight through.
				return ocx.Collate	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("Collate", AxHost.ActiveXInvokeKind.PropertySet);
				// Any integer is forwarded unchanged.
				ocx.Collate = value;
			}
		}

		/// <summary>
		/// AllowSelection
		/// </summary>
		[DispId(95), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 AllowSelection
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AllowSelection", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read from the control.
				return ocx.AllowSelection	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AllowSelection", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without interpretation.
				ocx.AllowSelection = value;
			}
		}

		/// <summary>
		/// DocumentData
		/// </summary>
		[DispId(96), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Object DocumentData
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DocumentData", AxHost.ActiveXInvokeKind.PropertyGet);
				// Returned as System.Object, like PdfData, and must be cast by the caller. The
				// wrapper keeps no reference to it.
				return ocx.DocumentData	;
			}
		}

		/// <summary>
		/// PrinterSpoolType
		/// </summary>
		[DispId(140), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PrinterSpoolType
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterSpoolType", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read straight through.
				return ocx.PrinterSpoolType	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterSpoolType", AxHost.ActiveXInvokeKind.PropertySet);
				// The integer is forwarded unchanged.
				ocx.PrinterSpoolType = value;
			}
		}

		/// <summary>
		/// PrinterEnableDevq
		/// </summary>
		[DispId(141), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PrinterEnableDevq
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterEnableDevq", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read from the control.
				return ocx.PrinterEnableDevq	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterEnableDevq", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without a range check.
				ocx.PrinterEnableDevq = value;
			}
		}

		/// <summary>
		/// PrinterDoCmpleteFirst
		/// </summary>
		[DispId(142), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PrinterDoCmpleteFirst
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterDoCmpleteFirst", AxHost.ActiveXInvokeKind.PropertyGet);
				// The property name is used exactly as the interface declares it, so it must stay
				// spelt the same to match the interface.
				return ocx.PrinterDoCmpleteFirst	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterDoCmpleteFirst", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded unchanged.
				ocx.PrinterDoCmpleteFirst = value;
			}
		}

		/// <summary>
		/// PrinterKeepPrintedJobs
		/// </summary>
		[DispId(143), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PrinterKeepPrintedJobs
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterKeepPrintedJobs", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read from the control.
				return ocx.PrinterKeepPrintedJobs	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterKeepPrintedJobs", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded as given.
				ocx.PrinterKeepPrintedJobs = value;
			}
		}

		/// <summary>
		/// PrinterEmfSpool
		/// </summary>
		[DispId(144), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 PrinterEmfSpool
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterEmfSpool", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read straight through.
				return ocx.PrinterEmfSpool	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterEmfSpool", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without interpretation.
				ocx.PrinterEmfSpool = value;
			}
		}

		/// <summary>
		/// DocumentDataType
		/// </summary>
		[DispId(150), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String DocumentDataType
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DocumentDataType", AxHost.ActiveXInvokeKind.PropertyGet);
				// String read from the control on each access.
				return ocx.DocumentDataType	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DocumentDataType", AxHost.ActiveXInvokeKind.PropertySet);
				// The string is forwarded unchanged. The wrapper does not check it against
				// PrinterAllDataType.
				ocx.DocumentDataType = value;
			}
		}

		/// <summary>
		/// PrinterServerName
		/// </summary>
		[DispId(151), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String PrinterServerName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterServerName", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only. Unlike PrinterProcessorName and PrinterDataType, it has no setter
				// here.
				return ocx.PrinterServerName	;
			}
		}

		/// <summary>
		/// PrinterProcessorName
		/// </summary>
		[DispId(152), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String PrinterProcessorName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterProcessorName", AxHost.ActiveXInvokeKind.PropertyGet);
				// Reads the current processor name string.
				return ocx.PrinterProcessorName	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterProcessorName", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without checking it against PrinterAllProcName.
				ocx.PrinterProcessorName = value;
			}
		}

		/// <summary>
		/// PrinterDataType
		/// </summary>
		[DispId(153), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String PrinterDataType
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterDataType", AxHost.ActiveXInvokeKind.PropertyGet);
				// String read from the control.
				return ocx.PrinterDataType	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterDataType", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without checking it against PrinterAllDataType.
				ocx.PrinterDataType = value;
			}
		}

		/// <summary>
		/// PrinterAllServerName
		/// </summary>
		[DispId(154), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String PrinterAllServerName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterAllServerName", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string that the caller has to parse.
				return ocx.PrinterAllServerName	;
			}
		}

		/// <summary>
		/// PrinterAllProcName
		/// </summary>
		[DispId(155), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String PrinterAllProcName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterAllProcName", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string, returned as is.
				return ocx.PrinterAllProcName	;
			}
		}

		/// <summary>
		/// PrinterAllDataType
		/// </summary>
		[DispId(156), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String PrinterAllDataType
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PrinterAllDataType", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only string, returned as is.
				return ocx.PrinterAllDataType	;
			}
		}

		/// <summary>
		/// JpegQuality
		/// </summary>
		[DispId(160), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 JpegQuality
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("JpegQuality", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read straight through.
				return ocx.JpegQuality	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("JpegQuality", AxHost.ActiveXInvokeKind.PropertySet);
				// No clamping here. For example, assigning 150 or -5 is forwarded unchanged, and
				// any limit is enforced only by the control.
				ocx.JpegQuality = value;
			}
		}

		/// <summary>
		/// JpegProgressive
		/// </summary>
		[DispId(161), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 JpegProgressive
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("JpegProgressive", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 rather than bool.
				return ocx.JpegProgressive	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("JpegProgressive", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without interpretation.
				ocx.JpegProgressive = value;
			}
		}

		/// <summary>
		/// TiffCompression
		/// </summary>
		[DispId(162), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Int32 TiffCompression
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TiffCompression", AxHost.ActiveXInvokeKind.PropertyGet);
				// Int32 read from the control.
				return ocx.TiffCompression	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TiffCompression", AxHost.ActiveXInvokeKind.PropertySet);
				// Any integer is forwarded unchanged.
				ocx.TiffCompression = value;
			}
		}

		/// <summary>
		/// TempPathName
		/// </summary>
		[DispId(163), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String TempPathName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TempPathName", AxHost.ActiveXInvokeKind.PropertyGet);
				// Path string returned as stored by the control.
				return ocx.TempPathName	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TempPathName", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded without checking that the directory exists or can be written.
				ocx.TempPathName = value;
			}
		}

		/// <summary>
		/// XpsDriverName
		/// </summary>
		[DispId(164), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.String XpsDriverName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("XpsDriverName", AxHost.ActiveXInvokeKind.PropertyGet);
				// String read from the control.
				return ocx.XpsDriverName	;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("XpsDriverName", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded unchanged; the wrapper does not check that the name exists.
				ocx.XpsDriverName = value;
			}
		}

		/// <summary>
		/// Abort
		/// </summary>
		public virtual void Abort()
		{
			// Methods use MethodInvoke as the kind, so the exception says a call was attempted
			// rather than a property read or write.
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("Abort", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Returns only after the control's call returns. Any exception from the control
			// propagates to the caller, since nothing here catches it.
			ocx.Abort();
		}

		/// <summary>
		/// DrawArc
		/// </summary>
		public virtual void DrawArc(System.Int32 sx, System.Int32 sy, System.Int32 ex, System.Int32 ey, System.Int32 mx1, System.Int32 my1, System.Int32 mx2, System.Int32 my2, System.Int32 arcmode)
		{
			// The null check runs before any argument is looked at, so an unattached control
			// throws even when the arguments are fine.
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawArc", AxHost.ActiveXInvokeKind.MethodInvoke);
			// The nine integers are passed in the same positions they arrive in. Reordering
			// parameters in this signature without matching the interface would silently send
			// values to the wrong slots.
			ocx.DrawArc(sx, sy, ex, ey, mx1, my1, mx2, my2, arcmode);
		}

		/// <summary>
		/// DrawBarcode
		/// </summary>
		public virtual void DrawBarcode(System.Int32 sx, System.Int32 sy, System.Int32 barheight, System.String barsize, System.Int32 chargap, System.Int32 codetype, System.Int32 checkdigit, System.Int32 angle, System.String barcode)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawBarcode", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Mixed Int32 and String arguments are passed through in order. Null strings and zero
			// sizes are not checked before the call.
			ocx.DrawBarcode(sx, sy, barheight, barsize, chargap, codetype, checkdigit, angle, barcode);
		}

		/// <summary>
		/// DrawBox
		/// </summary>
		public virtual void DrawBox(System.Int32 sx, System.Int32 sy, System.Int32 ex, System.Int32 ey, System.Int32 round, System.Int32 roundptr)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawBox", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Coordinates are forwarded as given. A start point to the right of or below the end
			// point is not swapped by the wrapper.
			ocx.DrawBox(sx, sy, ex, ey, round, roundptr);
		}

		/// <summary>
		/// DrawEllipse
		/// </summary>
		public virtual void DrawEllipse(System.Int32 sx, System.Int32 sy, System.Int32 ex, System.Int32 ey)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawEllipse", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Passes the four coordinates straight through, in the same order as DrawLine.
			ocx.DrawEllipse(sx, sy, ex, ey);
		}

		/// <summary>
		/// DrawForm
		/// </summary>
		public virtual void DrawForm()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawForm", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Takes no arguments, so whatever it draws depends on properties set beforehand, such
			// as FormPath and FormName, as held by the control at call time.
			ocx.DrawForm();
		}

		/// <summary>
		/// DrawGraph
		/// </summary>
		public virtual void DrawGraph(System.Int32 graphtype, System.Int32 sx, System.Int32 sy, System.Int32 width, System.Int32 height, System.String data, System.String fontinfo, System.String numinfo, System.String info1, System.String info2)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawGraph", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Ten arguments are forwarded in order. The string arguments are handed over unparsed,
			// so their format is checked only inside the control.
			ocx.DrawGraph(graphtype, sx, sy, width, height, data, fontinfo, numinfo, info1, info2);
		}

		/// <summary>
		/// DrawImage
		/// </summary>
		public virtual void DrawImage(System.Int32 sx, System.Int32 sy, System.Int32 ex, System.Int32 ey, System.Int32 dpi, System.Int32 backMode, System.String image)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawImage", AxHost.ActiveXInvokeKind.MethodInvoke);
			// The backMode argument is separate from the BackMode property. The wrapper does not
			// tie them together, so this call passes only the argument value.
			ocx.DrawImage(sx, sy, ex, ey, dpi, backMode, image);
		}

		/// <summary>
		/// DrawLine
		/// </summary>
		public virtual void DrawLine(System.Int32 sx, System.Int32 sy, System.Int32 ex, System.Int32 ey)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawLine", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Four Int32 coordinates forwarded as given. A zero-length line is not filtered.
			ocx.DrawLine(sx, sy, ex, ey);
		}

		/// <summary>
		/// DrawPolygon
		/// </summary>
		public virtual void DrawPolygon(System.Int32 close, System.Int32 mode, System.String points)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawPolygon", AxHost.ActiveXInvokeKind.MethodInvoke);
			// The points are passed as one string, not an array. Building the string in the
			// expected format is the caller's job.
			ocx.DrawPolygon(close, mode, points);
		}

		/// <summary>
		/// DrawText
		/// </summary>
		public virtual void DrawText(System.Int32 sx, System.Int32 sy, System.Int32 ex, System.Int32 ey, System.Int32 charpitch, System.Int32 linepitch, System.Int32 format, System.Int32 angle, System.Int32 linefeed, System.Int32 kinsoku, System.Int32 wordlap, System.String text)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawText", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Twelve arguments are forwarded positionally. Because most are Int32, swapping two of
			// them still compiles, so keep the order matched to the interface.
			ocx.DrawText(sx, sy, ex, ey, charpitch, linepitch, format, angle, linefeed, kinsoku, wordlap, text);
		}

		/// <summary>
		/// End
		/// </summary>
		public virtual void End()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("End", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Forwarded with no state tracking in the wrapper. Calling End without a prior Start
			// is not detected here.
			ocx.End();
		}

		/// <summary>
		/// EndDoc
		/// </summary>
		public virtual void EndDoc()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("EndDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Like End, this keeps no record of whether StartDoc ran, so any pairing rule is
			// enforced only by the control.
			ocx.EndDoc();
		}

		/// <summary>
		/// NewPage
		/// </summary>
		public virtual void NewPage()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("NewPage", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Forwarded directly. PageNo and PageCount read afterwards show whatever the control
			// updated.
			ocx.NewPage();
		}

		/// <summary>
		/// RefreshProperties
		/// </summary>
		public virtual void RefreshProperties()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("RefreshProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Declared virtual and not marked new. It forwards only to the control and does not
			// call the Control base member of the same name.
			ocx.RefreshProperties();
		}

		/// <summary>
		/// SetFieldBarcode
		/// </summary>
		public virtual void SetFieldBarcode(System.String fieldName, System.String barcode)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetFieldBarcode", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Field name and barcode string are both forwarded unchanged. A field name the control
			// does not know is not detected here.
			ocx.SetFieldBarcode(fieldName, barcode);
		}

		/// <summary>
		/// SetFieldGraph
		/// </summary>
		public virtual void SetFieldGraph(System.String fieldName, System.String graphdata)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetFieldGraph", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Passes the graph data string unparsed. Its format is checked only inside the
			// control.
			ocx.SetFieldGraph(fieldName, graphdata);
		}

		/// <summary>
		/// SetFieldGrid
		/// </summary>
		public virtual void SetFieldGrid(System.String fieldName, System.Int32 line, System.String text)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetFieldGrid", AxHost.ActiveXInvokeKind.MethodInvoke);
			// The line index is forwarded as given, with no check against GridRows.
			ocx.SetFieldGrid(fieldName, line, text);
		}

		/// <summary>
		/// SetFieldImage
		/// </summary>
		public virtual void SetFieldImage(System.String fieldName, System.String imageFileName)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetFieldImage", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Forwards the file name without checking that the file exists, unlike a wrapper that
			// would load the image itself.
			ocx.SetFieldImage(fieldName, imageFileName);
		}

		/// <summary>
		/// SetFieldText
		/// </summary>
		public virtual void SetFieldText(System.String fieldName, System.String text)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetFieldText", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Forwards the text unchanged. Null and empty strings both reach the control.
			ocx.SetFieldText(fieldName, text);
		}

		/// <summary>
		/// Start
		/// </summary>
		public virtual void Start()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("Start", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Forwarded with no state kept in the wrapper, so calling Start twice sends two calls
			// to the control.
			ocx.Start();
		}

		/// <summary>
		/// StartDoc
		/// </summary>
		public virtual void StartDoc()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("StartDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Keeps no record of document state; pairing with EndDoc or AbortDoc is left to the
			// control.
			ocx.StartDoc();
		}

		/// <summary>
		/// MakeDevFile
		/// </summary>
		public virtual void MakeDevFile(System.String filename)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("MakeDevFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Forwards the file name as given. Path resolution and write access are handled by the
			// control.
			ocx.MakeDevFile(filename);
		}

		/// <summary>
		/// AbortDoc
		/// </summary>
		public virtual void AbortDoc()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("AbortDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Forwarded like EndDoc, with no wrapper-side record of whether a document was
			// started.
			ocx.AbortDoc();
		}

		/// <summary>
		/// SetFieldLong
		/// </summary>
		public virtual void SetFieldLong(System.String fieldName, System.Int32 lmode, System.Int32 lvalue)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetFieldLong", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Field name, mode and Int32 value are forwarded in order; lmode is not interpreted
			// here.
			ocx.SetFieldLong(fieldName, lmode, lvalue);
		}

		/// <summary>
		/// SetFieldString
		/// </summary>
		public virtual void SetFieldString(System.String fieldName, System.Int32 lmode, System.String text)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetFieldString", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Same shape as SetFieldLong but with a string value, forwarded unchanged.
			ocx.SetFieldString(fieldName, lmode, text);
		}

		/// <summary>
		/// SaveFile
		/// </summary>
		public virtual void SaveFile()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SaveFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Takes no arguments, so the target comes from properties the control already holds,
			// such as OutFileName if the control uses it.
			ocx.SaveFile();
		}

		/// <summary>
		/// EmbedFont
		/// </summary>
		public virtual void EmbedFont(System.String fontName)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("EmbedFont", AxHost.ActiveXInvokeKind.MethodInvoke);
			// The font name is forwarded without checking that it is installed.
			ocx.EmbedFont(fontName);
		}

		/// <summary>
		/// DrawSection
		/// </summary>
		public virtual void DrawSection()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawSection", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Takes no arguments and relies on state such as SectionKey held by the control when
			// it is called.
			ocx.DrawSection();
		}

		/// <summary>
		/// DrawImageData
		/// </summary>
		public virtual void DrawImageData(System.Int32 sx, System.Int32 sy, System.Int32 ex, System.Int32 ey, System.Int32 dpi, System.Int32 backMode, System.Int32 dataSize, ref System.Object imageData)
		{
			// imageData is passed by ref, so if the control replaces the reference the caller's
			// variable sees the new object after the call. dataSize is forwarded separately and is
			// not compared with the data's real length here.
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawImageData", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.DrawImageData(sx, sy, ex, ey, dpi, backMode, dataSize, ref imageData);
		}

		/// <summary>
		/// SetFieldImageData
		/// </summary>
		public virtual void SetFieldImageData(System.String fieldName, System.Int32 dataSize, ref System.Object imageData)
		{
			// Same ref handling as DrawImageData. The object and size go to the control without
			// any check that they agree.
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetFieldImageData", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.SetFieldImageData(fieldName, dataSize, ref imageData);
		}

		/// <summary>
		/// SetParam
		/// </summary>
		public virtual void SetParam(System.Int32 lmode, System.String param)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SetParam", AxHost.ActiveXInvokeKind.MethodInvoke);
			// The mode and string are forwarded together; the wrapper gives lmode no meaning of
			// its own.
			ocx.SetParam(lmode, param);
		}

		/// <summary>
		/// Key
		/// </summary>
		public virtual void set_Key(System.Int32 index, System.String param0)
		{
			// Exposed as a method with an index because the interface declares an indexed setter.
			// The exception name here is "set_Key", not "Key", matching the method name.
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("set_Key", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.set_Key(index, param0);
		}

        /// <summary>
        /// AxHost calls this once the underlying object exists, and it is the only place that
        /// assigns ocx. Every property and method relies on it having run successfully.
        /// </summary>
        protected override void AttachInterfaces()
        {
            // Any exception from GetOcx or from the cast is caught and discarded, so ocx stays
            // null and the failure only shows later, as InvalidActiveXStateException from the
            // first member that is used.
            try
            {
                // The cast requires that the created object implements the interface. If it does
                // not, the cast throws, the catch below takes over, and ocx is not set.
                ocx = (JVRLIB100Lib.IJvrlib100Ctl)GetOcx();
            }
            catch (Exception)
            {
            }
        }
    }
}
