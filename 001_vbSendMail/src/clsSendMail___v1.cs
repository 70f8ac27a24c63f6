/*
 * Declares the managed view of a COM mail object so .NET code can call it through a runtime
 * callable wrapper. No member has a managed body: the runtime forwards every get, set and method
 * call across COM to the one object behind the reference, so no state is kept on the managed side.
 * Strings cross as BSTRs. Parameters marked ref are copied back after the call, so callers pass
 * variables and should expect their contents may be replaced. A failing HRESULT from any member is
 * raised as an exception instead of being returned.
 */
namespace vbSendMail
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with this GUID binds the interface to the component's interface ID. With no
    /// InterfaceType attribute it is treated as dual, so early-bound calls use vtable slots in
    /// declaration order, with getter before setter for each property. Members must therefore not
    /// be reordered, inserted or removed, even though their DispIds do not run in sequence. FHidden
    /// hides the interface from type library browsers.
    /// </summary>
    [ComImport, Guid("C3336FA5-6A1C-11D4-A8C0-005004668A89"), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface clsSendMail___v1
    {
        /// <summary>
        /// Occupies the first vtable slot even though its DispId is larger than those of the
        /// properties after it, which shows that declaration order, not DispId, fixes the slot.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001A)]
        void Shutdown();
        /// <summary>
        /// Getter and setter share one DispId, so late-bound callers see a single property; a null
        /// string crosses as a null BSTR.
        /// </summary>
        [DispId(0x68030017)]
        string Subject { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030017), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030017), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Lowercase name kept as declared; it works the same way as Subject, with one DispId and a
        /// BSTR in each direction.
        /// </summary>
        [DispId(0x68030016)]
        string from { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030016), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030016), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        [DispId(0x68030015)]
        string FromDisplayName { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030015), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030015), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        [DispId(0x68030014)]
        string CcDisplayName { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030014), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030014), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        [DispId(0x68030013)]
        string CcRecipient { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030013), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030013), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// The enum is passed by value without MarshalAs, so it travels as its integral value; any
        /// integer cast to ENCODE_METHOD goes through unchecked on the managed side.
        /// </summary>
        [DispId(0x68030012)]
        ENCODE_METHOD EncodeType { [DispId(0x68030012), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x68030012), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        [DispId(0x68030011)]
        string Recipient { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030011), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030011), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        [DispId(0x68030010)]
        string RecipientDisplayName { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030010), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030010), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        [DispId(0x6803000F)]
        string ReplyToAddress { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x6803000F), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x6803000F), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        [DispId(0x6803000E)]
        string Message { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x6803000E), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x6803000E), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// A C# property cannot have a ref setter, so SMTPHost is exposed as a SpecialName
        /// get_/set_ pair sharing one DispId; read it through this method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x6803000D)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_SMTPHost();
        /// <summary>
        /// Needs an assignable variable. Because of In, Out, whatever string the component leaves
        /// in the parameter is copied back into the caller's variable after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x6803000D)]
        void set_SMTPHost([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
        /// <summary>
        /// Plain 32-bit int with no range check here, so zero, negative or out-of-range ports reach
        /// the component unchanged.
        /// </summary>
        [DispId(0x6803000C)]
        int SMTPPort { [DispId(0x6803000C), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x6803000C), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Returns nothing, so a failed send is seen by the caller only as the exception raised
        /// from a failing HRESULT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001D)]
        void Send();
        /// <summary>
        /// The result is marshalled as a VARIANT into object, so callers get whatever boxed type
        /// the component puts in it and must test it before casting. The address is passed by ref
        /// and may come back changed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001F)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object IsValidEmailAddress([In, Out, MarshalAs(UnmanagedType.BStr)] ref string AddressString);
        /// <summary>
        /// Only Address is required. When the optional ref arguments are left out, the defaults "",
        /// "" and false are sent, and the values written back are lost. To read round-trip time,
        /// data size or the match flag, pass variables for them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030028)]
        bool Ping([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Address, [In, Out, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue("")] ref string RoundTripTime, [In, Out, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue("")] ref string DataSize, [In, Out, Optional, DefaultParameterValue(false)] ref bool DataMatch);
        /// <summary>
        /// Takes no input and returns the component's answer as a BSTR string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003002A)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetIPHost();
        /// <summary>
        /// The host name is passed by ref, so the caller's variable may be rewritten after the call
        /// returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003002B)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetIPAddress([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sHostName);
        /// <summary>
        /// Enum passed as its integral value, like EncodeType; no validation happens on the managed
        /// side.
        /// </summary>
        [DispId(0x6803000B)]
        VALIDATE_METHOD EmailAddressValidation { [DispId(0x6803000B), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x6803000B), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Same marshalling as EmailAddressValidation, but with the host-validation enum.
        /// </summary>
        [DispId(0x6803000A)]
        VALIDATE_HOST_METHOD SMTPHostValidation { [DispId(0x6803000A), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x6803000A), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Holds a single BSTR value, read and written whole on each access.
        /// </summary>
        [DispId(0x68030009)]
        string Attachment { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030009), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030009), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Int passed unchecked, so zero or negative values reach the component as given.
        /// </summary>
        [DispId(0x68030008)]
        int ConnectTimeout { [DispId(0x68030008), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x68030008), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Same unchecked int marshalling as ConnectTimeout.
        /// </summary>
        [DispId(0x68030007)]
        int MessageTimeout { [DispId(0x68030007), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x68030007), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Same unchecked int marshalling as ConnectTimeout.
        /// </summary>
        [DispId(0x68030006)]
        int ConnectRetry { [DispId(0x68030006), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x68030006), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// On a COM interface a bool with no MarshalAs crosses as VARIANT_BOOL, where true is -1
        /// and false is 0, and is converted back to bool on read.
        /// </summary>
        [DispId(0x68030005)]
        bool PersistentSettings { [DispId(0x68030005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x68030005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// BSTR in both directions, like the other string properties.
        /// </summary>
        [DispId(0x68030004)]
        string Username { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Passed as a BSTR like Username; the getter returns whatever string the component hands
        /// back.
        /// </summary>
        [DispId(0x68030003)]
        string Password { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030003), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030003), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// VARIANT_BOOL marshalling, like PersistentSettings.
        /// </summary>
        [DispId(0x68030002)]
        bool UseAuthentication { [DispId(0x68030002), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x68030002), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// BSTR property read and written whole.
        /// </summary>
        [DispId(0x68030001)]
        string ContentBase { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// VARIANT_BOOL marshalling, like PersistentSettings.
        /// </summary>
        [DispId(0x68030000)]
        bool AsHTML { [DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// strFile is In only, so changes the component makes to it are never copied back.
        /// strDefault is by ref and defaults to "application/octet-stream" when omitted, in which
        /// case any value written back is discarded.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030040)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetContentType([In, MarshalAs(UnmanagedType.BStr)] string strFile, [In, Out, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue("application/octet-stream")] ref string strDefault);
        /// <summary>
        /// BSTR property like Recipient and CcRecipient, but with its own DispId.
        /// </summary>
        [DispId(0x68030041)]
        string BccRecipient { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030041), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030041), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// BSTR property read and written whole.
        /// </summary>
        [DispId(0x68030044)]
        string Delimiter { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x68030044), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x68030044), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Enum passed as its integral value, unchecked, like EncodeType.
        /// </summary>
        [DispId(0x68030043)]
        MAIL_PRIORITY Priority { [DispId(0x68030043), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x68030043), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// VARIANT_BOOL marshalling, like PersistentSettings.
        /// </summary>
        [DispId(0x68030042)]
        bool Receipt { [DispId(0x68030042), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x68030042), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Reports its outcome as a bool converted from VARIANT_BOOL; a failing HRESULT raises an
        /// exception instead of returning false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030047)]
        bool Connect();
        /// <summary>
        /// Returns nothing; a failure shows up only as an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030048)]
        void Disconnect();
        /// <summary>
        /// IPDomain is optional and defaults to "". Because it is by ref, pass a variable if the
        /// string the component writes back is needed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003004B)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string MXQuery([In, Out, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue("")] ref string IPDomain);
        /// <summary>
        /// Same SpecialName get_/set_ pattern as SMTPHost, since the setter takes ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x6803004D)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_POP3Host();
        /// <summary>
        /// Needs an assignable variable, and the caller's string may be replaced after the call, as
        /// with set_SMTPHost.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x6803004D)]
        void set_POP3Host([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
        /// <summary>
        /// VARIANT_BOOL marshalling, like PersistentSettings.
        /// </summary>
        [DispId(0x6803004C)]
        bool UsePopAuthentication { [DispId(0x6803004C), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [param: In] [DispId(0x6803004C), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] set; }

        /// <summary>
        /// The input is In only, so the caller's string is never changed; the decoded text comes
        /// back as a new BSTR string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030055)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string DecodeBase64String([In, MarshalAs(UnmanagedType.BStr)] string str2Decode);
    }
}
