/*
 * Declares a managed view of an existing COM mail object, so .NET code can read and write message
 * fields, server settings and timeouts, and call its methods through COM interop. The runtime ties
 * each member to the component through its attributes. The GUID picks the COM interface, and each
 * DispId identifies a member for dispatch calls. The interface holds no state of its own: every
 * property read or write goes straight to the COM object, which keeps the values between calls.
 * Strings cross the boundary as BSTRs.
 */
namespace vbSendMail {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// A ComImport interface with no InterfaceType attribute is treated as dual, so the order of
    /// declarations in this file fixes the vtable slots. Moving, adding or removing a member shifts
    /// every later slot, and early-bound calls would then land on the wrong COM methods. FHidden
    /// only marks the interface as hidden in type-library terms.
    /// </summary>
    [ComImport()]
    [TypeLibTypeAttribute(((short)(TypeLibTypeFlags.FHidden)))]
    [GuidAttribute("23606E08-FB96-4A4C-8A49-E03878678873")]
    public interface clsSendMail___v4 {
        
        [DispIdAttribute(0x6003001A)]
        void Shutdown();
        
        /// <summary>
        /// The getter and setter of each property repeat the same DispId, because dispatch callers
        /// reach a property get and put under one id. Keep the two values equal whenever one is
        /// touched.
        /// </summary>
        [DispIdAttribute(0x68030017)]
        string Subject {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030017)]
            get;
            [DispIdAttribute(0x68030017)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x68030016)]
        string from {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030016)]
            get;
            [DispIdAttribute(0x68030016)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x68030015)]
        string FromDisplayName {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030015)]
            get;
            [DispIdAttribute(0x68030015)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x68030014)]
        string CcDisplayName {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030014)]
            get;
            [DispIdAttribute(0x68030014)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x68030013)]
        string CcRecipient {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030013)]
            get;
            [DispIdAttribute(0x68030013)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// The enum crosses as its underlying integer, so it needs no MarshalAs. Values the
        /// component does not define are not rejected on the managed side.
        /// </summary>
        [DispIdAttribute(0x68030012)]
        ENCODE_METHOD EncodeType {
            [DispIdAttribute(0x68030012)]
            get;
            [DispIdAttribute(0x68030012)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x68030011)]
        string Recipient {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030011)]
            get;
            [DispIdAttribute(0x68030011)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x68030010)]
        string RecipientDisplayName {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030010)]
            get;
            [DispIdAttribute(0x68030010)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x6803000F)]
        string ReplyToAddress {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x6803000F)]
            get;
            [DispIdAttribute(0x6803000F)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x6803000E)]
        string Message {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x6803000E)]
            get;
            [DispIdAttribute(0x6803000E)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// SMTPHost is a get_/set_ method pair rather than a property because its setter takes the
        /// value by reference, which a C# property setter cannot express. The two methods share one
        /// DispId and take two vtable slots, getter first.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispIdAttribute(0x6803000D)]
        string get_SMTPHost();
        
        /// <summary>
        /// In and Out on a ref string let the component write a new value back into the caller's
        /// variable. Pass a copy if the original must stay unchanged.
        /// </summary>
        [DispIdAttribute(0x6803000D)]
        void set_SMTPHost([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [DispIdAttribute(0x6803000C)]
        int SMTPPort {
            [DispIdAttribute(0x6803000C)]
            get;
            [DispIdAttribute(0x6803000C)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x6003001D)]
        void Send();
        
        /// <summary>
        /// UnmanagedType.Struct on an object return means the result arrives as a VARIANT. The
        /// managed value is therefore boxed, and its runtime type is whatever the component placed
        /// in it, so check the type before casting.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Struct)]
        [DispIdAttribute(0x6003001F)]
        object IsValidEmailAddress([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string AddressString);
        
        /// <summary>
        /// Only Address is required. The other three parameters are optional with the defaults
        /// shown, but all four are in/out, so the component can hand values back through them. To
        /// read those values, a caller must pass its own variables by ref; when they are omitted,
        /// the defaults go into temporaries and anything written back is lost.
        /// </summary>
        [DispIdAttribute(0x60030028)]
        bool Ping([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string Address, [In()] [Out()] [Optional()] [DefaultParameterValueAttribute("")] [MarshalAs(UnmanagedType.BStr)] ref string RoundTripTime, [In()] [Out()] [Optional()] [DefaultParameterValueAttribute("")] [MarshalAs(UnmanagedType.BStr)] ref string DataSize, [In()] [Out()] [Optional()] [DefaultParameterValueAttribute(false)] ref bool DataMatch);
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispIdAttribute(0x6003002A)]
        string GetIPHost();
        
        /// <summary>
        /// sHostName is in/out like Address in Ping, so the caller's host-name variable may be
        /// rewritten by the call as well as the returned string.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispIdAttribute(0x6003002B)]
        string GetIPAddress([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sHostName);
        
        [DispIdAttribute(0x6803000B)]
        VALIDATE_METHOD EmailAddressValidation {
            [DispIdAttribute(0x6803000B)]
            get;
            [DispIdAttribute(0x6803000B)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x6803000A)]
        VALIDATE_HOST_METHOD SMTPHostValidation {
            [DispIdAttribute(0x6803000A)]
            get;
            [DispIdAttribute(0x6803000A)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x68030009)]
        string Attachment {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030009)]
            get;
            [DispIdAttribute(0x68030009)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// ConnectTimeout, MessageTimeout and ConnectRetry are plain 32-bit integers with no range
        /// checks on this side. Any int, including zero or a negative value, is passed through as
        /// given.
        /// </summary>
        [DispIdAttribute(0x68030008)]
        int ConnectTimeout {
            [DispIdAttribute(0x68030008)]
            get;
            [DispIdAttribute(0x68030008)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x68030007)]
        int MessageTimeout {
            [DispIdAttribute(0x68030007)]
            get;
            [DispIdAttribute(0x68030007)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x68030006)]
        int ConnectRetry {
            [DispIdAttribute(0x68030006)]
            get;
            [DispIdAttribute(0x68030006)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x68030005)]
        bool PersistentSettings {
            [DispIdAttribute(0x68030005)]
            get;
            [DispIdAttribute(0x68030005)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x68030004)]
        string Username {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030004)]
            get;
            [DispIdAttribute(0x68030004)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x68030003)]
        string Password {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030003)]
            get;
            [DispIdAttribute(0x68030003)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x68030002)]
        bool UseAuthentication {
            [DispIdAttribute(0x68030002)]
            get;
            [DispIdAttribute(0x68030002)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x68030001)]
        string ContentBase {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030001)]
            get;
            [DispIdAttribute(0x68030001)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x68030000)]
        bool AsHTML {
            [DispIdAttribute(0x68030000)]
            get;
            [DispIdAttribute(0x68030000)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// strFile goes in by value and is never written back, unlike most string parameters here.
        /// strDefault is optional, falls back to application/octet-stream when omitted, and is
        /// in/out, so a passed variable may change.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispIdAttribute(0x60030040)]
        string GetContentType([In()] [MarshalAs(UnmanagedType.BStr)] string strFile, [In()] [Out()] [Optional()] [DefaultParameterValueAttribute("application/octet-stream")] [MarshalAs(UnmanagedType.BStr)] ref string strDefault);
        
        /// <summary>
        /// BccRecipient, Delimiter, Priority and Receipt carry DispIds 0x41, 0x44, 0x43 and 0x42,
        /// which do not follow their order in the file. Declaration order governs vtable calls and
        /// the DispId governs dispatch calls, so neither should be rearranged to look tidier.
        /// </summary>
        [DispIdAttribute(0x68030041)]
        string BccRecipient {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030041)]
            get;
            [DispIdAttribute(0x68030041)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x68030044)]
        string Delimiter {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispIdAttribute(0x68030044)]
            get;
            [DispIdAttribute(0x68030044)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispIdAttribute(0x68030043)]
        MAIL_PRIORITY Priority {
            [DispIdAttribute(0x68030043)]
            get;
            [DispIdAttribute(0x68030043)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x68030042)]
        bool Receipt {
            [DispIdAttribute(0x68030042)]
            get;
            [DispIdAttribute(0x68030042)]
            [param: In()]
            set;
        }
        
        [DispIdAttribute(0x60030047)]
        bool Connect();
        
        [DispIdAttribute(0x60030048)]
        void Disconnect();
        
        /// <summary>
        /// IPDomain is optional with an empty-string default and is marshaled in/out, so a variable
        /// passed by ref may be rewritten along with the returned BSTR.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispIdAttribute(0x6003004B)]
        string MXQuery([In()] [Out()] [Optional()] [DefaultParameterValueAttribute("")] [MarshalAs(UnmanagedType.BStr)] ref string IPDomain);
        
        /// <summary>
        /// POP3Host follows the same get_/set_ pattern as SMTPHost, for the same reason: the setter
        /// takes its value by reference. It also occupies two consecutive vtable slots under one
        /// DispId.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispIdAttribute(0x6803004D)]
        string get_POP3Host();
        
        /// <summary>
        /// As with set_SMTPHost, the host string is in/out, so the component can rewrite the
        /// caller's variable.
        /// </summary>
        [DispIdAttribute(0x6803004D)]
        void set_POP3Host([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [DispIdAttribute(0x6803004C)]
        bool UsePopAuthentication {
            [DispIdAttribute(0x6803004C)]
            get;
            [DispIdAttribute(0x6803004C)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Unlike most string-taking methods here, the argument goes in by value, so the caller's
        /// string is never rewritten and the result comes back only as the returned BSTR.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispIdAttribute(0x60030055)]
        string DecodeBase64String([In()] [MarshalAs(UnmanagedType.BStr)] string str2Decode);
    }
}
