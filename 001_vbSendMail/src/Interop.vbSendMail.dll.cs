/*
 * Declares the managed view of a COM dual interface that .NET code uses to reach an external mail
 * object; it has no logic of its own, and every result comes from the COM object behind it.
 * Callers set message, server, timeout and login properties, then invoke methods, and the runtime
 * turns each member access into a COM call. Strings cross as BSTRs. By-reference string parameters
 * are marshaled both ways, so the component can write back into the caller's variable. Optional
 * parameters carry defaults that callers may leave out.
 */
namespace vbSendMail {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport tells the runtime this interface is implemented by a COM object, not by managed
    /// code. The Guid is the interface identifier, so it must match the component's own exactly or
    /// casting the object to this interface throws InvalidCastException. With no InterfaceType
    /// attribute the interface is treated as dual, so members are called through vtable slots in
    /// declaration order. Reordering, inserting or removing any member shifts those slots and calls
    /// the wrong native method.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("95FAF493-3FB1-11D4-B1B5-00105AA5CCFF")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public interface clsSendMail___v0 {
        
        /// <summary>
        /// Returns nothing, and PreserveSig is not set. A failure inside the component therefore
        /// reaches .NET only as a COMException raised from a failing HRESULT, and the same holds
        /// for every member below.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809370)]
        void Shutdown();
        
        /// <summary>
        /// The getter and setter share one DispId, which is how COM pairs them into a single
        /// property. The setter's BStr value is marshaled in only, so nothing the component does to
        /// it is passed back to the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027095)]
        string Subject {
            [System.Runtime.InteropServices.DispIdAttribute(1745027095)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027095)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Declared lowercase while its neighbours use Pascal case; C# member lookup is
        /// case-sensitive, so callers must write from exactly.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027094)]
        string from {
            [System.Runtime.InteropServices.DispIdAttribute(1745027094)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027094)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Display name is held apart from the address in from, so each is set through its own
        /// property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027093)]
        string FromDisplayName {
            [System.Runtime.InteropServices.DispIdAttribute(1745027093)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027093)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Same in-only BStr pattern as Subject, paired with CcRecipient rather than with
        /// Recipient.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027092)]
        string CcDisplayName {
            [System.Runtime.InteropServices.DispIdAttribute(1745027092)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027092)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Copy recipients are kept separate from Recipient and from BccRecipient, which appears
        /// much further down because of vtable order.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027091)]
        string CcRecipient {
            [System.Runtime.InteropServices.DispIdAttribute(1745027091)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027091)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Enum-typed property. The value crosses as its underlying integer, so each ENCODE_METHOD
        /// member must carry the number the component expects.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027090)]
        ENCODE_METHOD EncodeType {
            [System.Runtime.InteropServices.DispIdAttribute(1745027090)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027090)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Plain string property; nothing in the interface checks its content before the setter
        /// hands it to the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027089)]
        string Recipient {
            [System.Runtime.InteropServices.DispIdAttribute(1745027089)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027089)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Display text for the main recipient, set independently of Recipient itself.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027088)]
        string RecipientDisplayName {
            [System.Runtime.InteropServices.DispIdAttribute(1745027088)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027088)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Same in-only BStr pattern; the component receives the text exactly as given.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027087)]
        string ReplyToAddress {
            [System.Runtime.InteropServices.DispIdAttribute(1745027087)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027087)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Body text crosses as one BStr. AsHTML and ContentBase, declared later, are separate
        /// properties set on their own.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027086)]
        string Message {
            [System.Runtime.InteropServices.DispIdAttribute(1745027086)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027086)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Exposed as a get/set method pair instead of a property because the setter takes its
        /// value by reference, which a C# property cannot express.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027085)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string get_SMTPHost();
        
        /// <summary>
        /// Callers must pass a variable, as in set_SMTPHost(ref host), not a literal. Because the
        /// parameter is In and Out, host may hold a different value after the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027085)]
        void set_SMTPHost([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string value);
        
        /// <summary>
        /// A plain 32-bit integer passed through unchanged. The interface sets no range, so a value
        /// outside 1 to 65535 still reaches the component as given.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027084)]
        int SMTPPort {
            [System.Runtime.InteropServices.DispIdAttribute(1745027084)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027084)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Takes no arguments and returns nothing, so a failed send is visible to .NET only as an
        /// exception from a failing HRESULT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809373)]
        void Send();
        
        /// <summary>
        /// The result is an object marshaled as a VARIANT (UnmanagedType.Struct), so callers get
        /// whatever type the component stores and must test or convert it rather than cast blindly.
        /// AddressString is by reference and in/out, so the caller's variable may change.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809375)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object IsValidEmailAddress([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string AddressString);
        
        /// <summary>
        /// Only Address is required. C# lets callers of COM interfaces omit ref arguments, in which
        /// case RoundTripTime and DataSize start as empty strings and DataMatch as false, and
        /// anything written back to them is discarded. Pass variables to keep the returned values.
        /// The bool result crosses as a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809384)]
        bool Ping([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Address, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string RoundTripTime, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string DataSize, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref bool DataMatch);
        
        /// <summary>
        /// Takes no input, so the string it returns cannot depend on any argument from the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809386)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetIPHost();
        
        /// <summary>
        /// sHostName is by reference and in/out, so pass a variable, which may be rewritten. The
        /// returned BStr becomes a new managed string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809387)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetIPAddress([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sHostName);
        
        /// <summary>
        /// Enum-typed setting passed as its underlying integer; VALIDATE_METHOD values must match
        /// the component's numbering.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027083)]
        VALIDATE_METHOD EmailAddressValidation {
            [System.Runtime.InteropServices.DispIdAttribute(1745027083)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027083)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// A separate enum type from EmailAddressValidation, so the two settings cannot be assigned
        /// to each other without a cast.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027082)]
        VALIDATE_HOST_METHOD SMTPHostValidation {
            [System.Runtime.InteropServices.DispIdAttribute(1745027082)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027082)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// A single string property. The interface itself gives no add or clear operation for
        /// attachments.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027081)]
        string Attachment {
            [System.Runtime.InteropServices.DispIdAttribute(1745027081)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027081)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Integer setting with no unit or range fixed by the interface. Zero or negative values
        /// are passed through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027080)]
        int ConnectTimeout {
            [System.Runtime.InteropServices.DispIdAttribute(1745027080)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027080)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Same unchecked integer pattern as ConnectTimeout, kept as a separate property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027079)]
        int MessageTimeout {
            [System.Runtime.InteropServices.DispIdAttribute(1745027079)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027079)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Integer count passed as given, so negative values are not rejected on the managed side.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027078)]
        int ConnectRetry {
            [System.Runtime.InteropServices.DispIdAttribute(1745027078)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027078)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// bool in a COM interface marshals as VARIANT_BOOL by default, so true crosses as -1 and
        /// false as 0.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
        bool PersistentSettings {
            [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// In-only BStr pattern; used alongside Password and UseAuthentication.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        string Username {
            [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Crosses as an ordinary BStr in both directions, so the getter returns the stored text as
        /// a plain managed string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
        string Password {
            [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Boolean switch marshaled as VARIANT_BOOL, set independently of Username and Password.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        bool UseAuthentication {
            [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// In-only BStr pattern like the other text properties.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        string ContentBase {
            [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Boolean switch marshaled as VARIANT_BOOL; it is separate from the Message text it sits
        /// beside.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        bool AsHTML {
            [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// strFile is passed in only, by value, so a literal is fine. strDefault is optional and
        /// in/out by reference, and when omitted it starts as "application/octet-stream", the
        /// generic MIME type for binary data.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809408)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetContentType([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFile, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("application/octet-stream")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string strDefault);
        
        /// <summary>
        /// Sits after GetContentType, not beside Recipient and CcRecipient. It must stay here
        /// because the vtable follows declaration order.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027137)]
        string BccRecipient {
            [System.Runtime.InteropServices.DispIdAttribute(1745027137)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027137)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// In-only BStr pattern; any text, including an empty string, is passed on unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027140)]
        string Delimiter {
            [System.Runtime.InteropServices.DispIdAttribute(1745027140)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027140)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Enum-typed property crossing as its underlying integer; MAIL_PRIORITY values must match
        /// the component's numbering.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027139)]
        MAIL_PRIORITY Priority {
            [System.Runtime.InteropServices.DispIdAttribute(1745027139)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027139)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Boolean switch marshaled as VARIANT_BOOL like the other flags.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027138)]
        bool Receipt {
            [System.Runtime.InteropServices.DispIdAttribute(1745027138)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027138)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Reports through a returned bool as well as through exceptions from failing HRESULTs, so
        /// callers need to check both.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809415)]
        bool Connect();
        
        /// <summary>
        /// Returns nothing, so only an exception signals a failure here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809416)]
        void Disconnect();
        
        /// <summary>
        /// IPDomain is optional and in/out by reference. When omitted it starts as an empty string
        /// and any value written back is discarded.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809419)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string MXQuery([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string IPDomain);
        
        /// <summary>
        /// Same method-pair pattern as SMTPHost, because the setter takes a by-reference string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027149)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string get_POP3Host();
        
        /// <summary>
        /// Requires a variable, as in set_POP3Host(ref host), and that variable may be rewritten by
        /// the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027149)]
        void set_POP3Host([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string value);
        
        /// <summary>
        /// Boolean switch marshaled as VARIANT_BOOL, kept separate from UseAuthentication.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027148)]
        bool UsePopAuthentication {
            [System.Runtime.InteropServices.DispIdAttribute(1745027148)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027148)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// str2Decode is passed in only, so the caller's string is never changed. In Base64, each
        /// group of four characters stands for three bytes, so a 12-character input carries 9
        /// bytes.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809429)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string DecodeBase64String([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string str2Decode);
    }
}
