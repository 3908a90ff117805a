#pragma warning disable 1591

namespace WelraLor.Office.Outlook2013.Resources {
    
    
    /// <summary>
    ///   Strongly-typed and parameterized string resources.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class TagPropertySchemaNames {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal TagPropertySchemaNames() {
        }
        
        /// <summary>
        ///   Returns the cached ResourceManager instance used by this class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("WelraLor.Office.Outlook2013.Resources.TagPropertySchemaNames", typeof(TagPropertySchemaNames).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   Overrides the current thread's CurrentUICulture property for all
        ///   resource lookups using this strongly typed resource class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        internal static string PidTagAccess {
            get {
                return ResourceManager.GetString("PidTagAccess", resourceCulture);
            }
        }

        internal static string PidTagAccessControlListData {
            get {
                return ResourceManager.GetString("PidTagAccessControlListData", resourceCulture);
            }
        }

        internal static string PidTagAccessLevel {
            get {
                return ResourceManager.GetString("PidTagAccessLevel", resourceCulture);
            }
        }

        internal static string PidTagAccount {
            get {
                return ResourceManager.GetString("PidTagAccount", resourceCulture);
            }
        }

        internal static string PidTagAdditionalRenEntryIds {
            get {
                return ResourceManager.GetString("PidTagAdditionalRenEntryIds", resourceCulture);
            }
        }

        internal static string PidTagAdditionalRenEntryIdsEx {
            get {
                return ResourceManager.GetString("PidTagAdditionalRenEntryIdsEx", resourceCulture);
            }
        }

        internal static string PidTagAddressBookAuthorizedSenders {
            get {
                return ResourceManager.GetString("PidTagAddressBookAuthorizedSenders", resourceCulture);
            }
        }

        internal static string PidTagAddressBookContainerId {
            get {
                return ResourceManager.GetString("PidTagAddressBookContainerId", resourceCulture);
            }
        }

        internal static string PidTagAddressBookDeliveryContentLength {
            get {
                return ResourceManager.GetString("PidTagAddressBookDeliveryContentLength", resourceCulture);
            }
        }

        internal static string PidTagAddressBookDisplayNamePrintable {
            get {
                return ResourceManager.GetString("PidTagAddressBookDisplayNamePrintable", resourceCulture);
            }
        }

        internal static string PidTagAddressBookDisplayTypeExtended {
            get {
                return ResourceManager.GetString("PidTagAddressBookDisplayTypeExtended", resourceCulture);
            }
        }

        internal static string PidTagAddressBookDistributionListExternalMemberCount {
            get {
                return ResourceManager.GetString("PidTagAddressBookDistributionListExternalMemberCount", resourceCulture);
            }
        }

        internal static string PidTagAddressBookDistributionListMemberCount {
            get {
                return ResourceManager.GetString("PidTagAddressBookDistributionListMemberCount", resourceCulture);
            }
        }

        internal static string PidTagAddressBookDistributionListMemberSubmitAccepted {
            get {
                return ResourceManager.GetString("PidTagAddressBookDistributionListMemberSubmitAccepted", resourceCulture);
            }
        }

        internal static string PidTagAddressBookDistributionListMemberSubmitRejected {
            get {
                return ResourceManager.GetString("PidTagAddressBookDistributionListMemberSubmitRejected", resourceCulture);
            }
        }

        internal static string PidTagAddressBookDistributionListRejectMessagesFromDLMembers {
            get {
                return ResourceManager.GetString("PidTagAddressBookDistributionListRejectMessagesFromDLMembers", resourceCulture);
            }
        }

        internal static string PidTagAddressBookEntryId {
            get {
                return ResourceManager.GetString("PidTagAddressBookEntryId", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute1 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute1", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute10 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute10", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute11 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute11", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute12 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute12", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute13 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute13", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute14 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute14", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute15 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute15", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute2 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute2", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute3 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute3", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute4 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute4", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute5 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute5", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute6 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute6", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute7 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute7", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute8 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute8", resourceCulture);
            }
        }

        internal static string PidTagAddressBookExtensionAttribute9 {
            get {
                return ResourceManager.GetString("PidTagAddressBookExtensionAttribute9", resourceCulture);
            }
        }

        internal static string PidTagAddressBookFolderPathname {
            get {
                return ResourceManager.GetString("PidTagAddressBookFolderPathname", resourceCulture);
            }
        }

        internal static string PidTagAddressBookHierarchicalChildDepartments {
            get {
                return ResourceManager.GetString("PidTagAddressBookHierarchicalChildDepartments", resourceCulture);
            }
        }

        internal static string PidTagAddressBookHierarchicalDepartmentMembers {
            get {
                return ResourceManager.GetString("PidTagAddressBookHierarchicalDepartmentMembers", resourceCulture);
            }
        }

        internal static string PidTagAddressBookHierarchicalIsHierarchicalGroup {
            get {
                return ResourceManager.GetString("PidTagAddressBookHierarchicalIsHierarchicalGroup", resourceCulture);
            }
        }

        internal static string PidTagAddressBookHierarchicalParentDepartment {
            get {
                return ResourceManager.GetString("PidTagAddressBookHierarchicalParentDepartment", resourceCulture);
            }
        }

        internal static string PidTagAddressBookHierarchicalRootDepartment {
            get {
                return ResourceManager.GetString("PidTagAddressBookHierarchicalRootDepartment", resourceCulture);
            }
        }

        internal static string PidTagAddressBookHierarchicalShowInDepartments {
            get {
                return ResourceManager.GetString("PidTagAddressBookHierarchicalShowInDepartments", resourceCulture);
            }
        }

        internal static string PidTagAddressBookHomeMessageDatabase {
            get {
                return ResourceManager.GetString("PidTagAddressBookHomeMessageDatabase", resourceCulture);
            }
        }

        internal static string PidTagAddressBookIsMaster {
            get {
                return ResourceManager.GetString("PidTagAddressBookIsMaster", resourceCulture);
            }
        }

        internal static string PidTagAddressBookIsMemberOfDistributionList {
            get {
                return ResourceManager.GetString("PidTagAddressBookIsMemberOfDistributionList", resourceCulture);
            }
        }

        internal static string PidTagAddressBookManageDistributionList {
            get {
                return ResourceManager.GetString("PidTagAddressBookManageDistributionList", resourceCulture);
            }
        }

        internal static string PidTagAddressBookManager {
            get {
                return ResourceManager.GetString("PidTagAddressBookManager", resourceCulture);
            }
        }

        internal static string PidTagAddressBookManagerDistinguishedName {
            get {
                return ResourceManager.GetString("PidTagAddressBookManagerDistinguishedName", resourceCulture);
            }
        }

        internal static string PidTagAddressBookMember {
            get {
                return ResourceManager.GetString("PidTagAddressBookMember", resourceCulture);
            }
        }

        internal static string PidTagAddressBookMessageId {
            get {
                return ResourceManager.GetString("PidTagAddressBookMessageId", resourceCulture);
            }
        }

        internal static string PidTagAddressBookModerationEnabled {
            get {
                return ResourceManager.GetString("PidTagAddressBookModerationEnabled", resourceCulture);
            }
        }

        internal static string PidTagAddressBookNetworkAddress {
            get {
                return ResourceManager.GetString("PidTagAddressBookNetworkAddress", resourceCulture);
            }
        }

        internal static string PidTagAddressBookObjectDistinguishedName {
            get {
                return ResourceManager.GetString("PidTagAddressBookObjectDistinguishedName", resourceCulture);
            }
        }

        internal static string PidTagAddressBookObjectGuid {
            get {
                return ResourceManager.GetString("PidTagAddressBookObjectGuid", resourceCulture);
            }
        }

        internal static string PidTagAddressBookOrganizationalUnitRootDistinguishedName {
            get {
                return ResourceManager.GetString("PidTagAddressBookOrganizationalUnitRootDistinguishedName", resourceCulture);
            }
        }

        internal static string PidTagAddressBookOwner {
            get {
                return ResourceManager.GetString("PidTagAddressBookOwner", resourceCulture);
            }
        }

        internal static string PidTagAddressBookOwnerBackLink {
            get {
                return ResourceManager.GetString("PidTagAddressBookOwnerBackLink", resourceCulture);
            }
        }

        internal static string PidTagAddressBookParentEntryId {
            get {
                return ResourceManager.GetString("PidTagAddressBookParentEntryId", resourceCulture);
            }
        }

        internal static string PidTagAddressBookPhoneticCompanyName {
            get {
                return ResourceManager.GetString("PidTagAddressBookPhoneticCompanyName", resourceCulture);
            }
        }

        internal static string PidTagAddressBookPhoneticDepartmentName {
            get {
                return ResourceManager.GetString("PidTagAddressBookPhoneticDepartmentName", resourceCulture);
            }
        }

        internal static string PidTagAddressBookPhoneticDisplayName {
            get {
                return ResourceManager.GetString("PidTagAddressBookPhoneticDisplayName", resourceCulture);
            }
        }

        internal static string PidTagAddressBookPhoneticGivenName {
            get {
                return ResourceManager.GetString("PidTagAddressBookPhoneticGivenName", resourceCulture);
            }
        }

        internal static string PidTagAddressBookPhoneticSurname {
            get {
                return ResourceManager.GetString("PidTagAddressBookPhoneticSurname", resourceCulture);
            }
        }

        internal static string PidTagAddressBookProxyAddresses {
            get {
                return ResourceManager.GetString("PidTagAddressBookProxyAddresses", resourceCulture);
            }
        }

        internal static string PidTagAddressBookPublicDelegates {
            get {
                return ResourceManager.GetString("PidTagAddressBookPublicDelegates", resourceCulture);
            }
        }

        internal static string PidTagAddressBookReports {
            get {
                return ResourceManager.GetString("PidTagAddressBookReports", resourceCulture);
            }
        }

        internal static string PidTagAddressBookRoomCapacity {
            get {
                return ResourceManager.GetString("PidTagAddressBookRoomCapacity", resourceCulture);
            }
        }

        internal static string PidTagAddressBookRoomContainers {
            get {
                return ResourceManager.GetString("PidTagAddressBookRoomContainers", resourceCulture);
            }
        }

        internal static string PidTagAddressBookRoomDescription {
            get {
                return ResourceManager.GetString("PidTagAddressBookRoomDescription", resourceCulture);
            }
        }

        internal static string PidTagAddressBookSenderHintTranslations {
            get {
                return ResourceManager.GetString("PidTagAddressBookSenderHintTranslations", resourceCulture);
            }
        }

        internal static string PidTagAddressBookSeniorityIndex {
            get {
                return ResourceManager.GetString("PidTagAddressBookSeniorityIndex", resourceCulture);
            }
        }

        internal static string PidTagAddressBookTargetAddress {
            get {
                return ResourceManager.GetString("PidTagAddressBookTargetAddress", resourceCulture);
            }
        }

        internal static string PidTagAddressBookUnauthorizedSenders {
            get {
                return ResourceManager.GetString("PidTagAddressBookUnauthorizedSenders", resourceCulture);
            }
        }

        internal static string PidTagAddressBookX509Certificate {
            get {
                return ResourceManager.GetString("PidTagAddressBookX509Certificate", resourceCulture);
            }
        }

        internal static string PidTagAddressType {
            get {
                return ResourceManager.GetString("PidTagAddressType", resourceCulture);
            }
        }

        internal static string PidTagAlternateRecipientAllowed {
            get {
                return ResourceManager.GetString("PidTagAlternateRecipientAllowed", resourceCulture);
            }
        }

        internal static string PidTagAnr {
            get {
                return ResourceManager.GetString("PidTagAnr", resourceCulture);
            }
        }

        internal static string PidTagArchiveDate {
            get {
                return ResourceManager.GetString("PidTagArchiveDate", resourceCulture);
            }
        }

        internal static string PidTagArchivePeriod {
            get {
                return ResourceManager.GetString("PidTagArchivePeriod", resourceCulture);
            }
        }

        internal static string PidTagArchiveTag {
            get {
                return ResourceManager.GetString("PidTagArchiveTag", resourceCulture);
            }
        }

        internal static string PidTagAssistant {
            get {
                return ResourceManager.GetString("PidTagAssistant", resourceCulture);
            }
        }

        internal static string PidTagAssistantTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagAssistantTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagAssociated {
            get {
                return ResourceManager.GetString("PidTagAssociated", resourceCulture);
            }
        }

        internal static string PidTagAttachAdditionalInformation {
            get {
                return ResourceManager.GetString("PidTagAttachAdditionalInformation", resourceCulture);
            }
        }

        internal static string PidTagAttachContentBase {
            get {
                return ResourceManager.GetString("PidTagAttachContentBase", resourceCulture);
            }
        }

        internal static string PidTagAttachContentId {
            get {
                return ResourceManager.GetString("PidTagAttachContentId", resourceCulture);
            }
        }

        internal static string PidTagAttachContentLocation {
            get {
                return ResourceManager.GetString("PidTagAttachContentLocation", resourceCulture);
            }
        }

        internal static string PidTagAttachDataBinary {
            get {
                return ResourceManager.GetString("PidTagAttachDataBinary", resourceCulture);
            }
        }

        internal static string PidTagAttachDataObject {
            get {
                return ResourceManager.GetString("PidTagAttachDataObject", resourceCulture);
            }
        }

        internal static string PidTagAttachEncoding {
            get {
                return ResourceManager.GetString("PidTagAttachEncoding", resourceCulture);
            }
        }

        internal static string PidTagAttachExtension {
            get {
                return ResourceManager.GetString("PidTagAttachExtension", resourceCulture);
            }
        }

        internal static string PidTagAttachFilename {
            get {
                return ResourceManager.GetString("PidTagAttachFilename", resourceCulture);
            }
        }

        internal static string PidTagAttachFlags {
            get {
                return ResourceManager.GetString("PidTagAttachFlags", resourceCulture);
            }
        }

        internal static string PidTagAttachLongFilename {
            get {
                return ResourceManager.GetString("PidTagAttachLongFilename", resourceCulture);
            }
        }

        internal static string PidTagAttachLongPathname {
            get {
                return ResourceManager.GetString("PidTagAttachLongPathname", resourceCulture);
            }
        }

        internal static string PidTagAttachmentContactPhoto {
            get {
                return ResourceManager.GetString("PidTagAttachmentContactPhoto", resourceCulture);
            }
        }

        internal static string PidTagAttachmentFlags {
            get {
                return ResourceManager.GetString("PidTagAttachmentFlags", resourceCulture);
            }
        }

        internal static string PidTagAttachmentHidden {
            get {
                return ResourceManager.GetString("PidTagAttachmentHidden", resourceCulture);
            }
        }

        internal static string PidTagAttachmentLinkId {
            get {
                return ResourceManager.GetString("PidTagAttachmentLinkId", resourceCulture);
            }
        }

        internal static string PidTagAttachMethod {
            get {
                return ResourceManager.GetString("PidTagAttachMethod", resourceCulture);
            }
        }

        internal static string PidTagAttachMimeTag {
            get {
                return ResourceManager.GetString("PidTagAttachMimeTag", resourceCulture);
            }
        }

        internal static string PidTagAttachNumber {
            get {
                return ResourceManager.GetString("PidTagAttachNumber", resourceCulture);
            }
        }

        internal static string PidTagAttachPathname {
            get {
                return ResourceManager.GetString("PidTagAttachPathname", resourceCulture);
            }
        }

        internal static string PidTagAttachPayloadClass {
            get {
                return ResourceManager.GetString("PidTagAttachPayloadClass", resourceCulture);
            }
        }

        internal static string PidTagAttachPayloadProviderGuidString {
            get {
                return ResourceManager.GetString("PidTagAttachPayloadProviderGuidString", resourceCulture);
            }
        }

        internal static string PidTagAttachRendering {
            get {
                return ResourceManager.GetString("PidTagAttachRendering", resourceCulture);
            }
        }

        internal static string PidTagAttachSize {
            get {
                return ResourceManager.GetString("PidTagAttachSize", resourceCulture);
            }
        }

        internal static string PidTagAttachTag {
            get {
                return ResourceManager.GetString("PidTagAttachTag", resourceCulture);
            }
        }

        internal static string PidTagAttachTransportName {
            get {
                return ResourceManager.GetString("PidTagAttachTransportName", resourceCulture);
            }
        }

        internal static string PidTagAttributeHidden {
            get {
                return ResourceManager.GetString("PidTagAttributeHidden", resourceCulture);
            }
        }

        internal static string PidTagAttributeReadOnly {
            get {
                return ResourceManager.GetString("PidTagAttributeReadOnly", resourceCulture);
            }
        }

        internal static string PidTagAutoForwardComment {
            get {
                return ResourceManager.GetString("PidTagAutoForwardComment", resourceCulture);
            }
        }

        internal static string PidTagAutoForwarded {
            get {
                return ResourceManager.GetString("PidTagAutoForwarded", resourceCulture);
            }
        }

        internal static string PidTagAutoResponseSuppress {
            get {
                return ResourceManager.GetString("PidTagAutoResponseSuppress", resourceCulture);
            }
        }

        internal static string PidTagBirthday {
            get {
                return ResourceManager.GetString("PidTagBirthday", resourceCulture);
            }
        }

        internal static string PidTagBlockStatus {
            get {
                return ResourceManager.GetString("PidTagBlockStatus", resourceCulture);
            }
        }

        internal static string PidTagBody {
            get {
                return ResourceManager.GetString("PidTagBody", resourceCulture);
            }
        }

        internal static string PidTagBodyContentId {
            get {
                return ResourceManager.GetString("PidTagBodyContentId", resourceCulture);
            }
        }

        internal static string PidTagBodyContentLocation {
            get {
                return ResourceManager.GetString("PidTagBodyContentLocation", resourceCulture);
            }
        }

        internal static string PidTagBodyHtml {
            get {
                return ResourceManager.GetString("PidTagBodyHtml", resourceCulture);
            }
        }

        internal static string PidTagBusiness2TelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagBusiness2TelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagBusiness2TelephoneNumbers {
            get {
                return ResourceManager.GetString("PidTagBusiness2TelephoneNumbers", resourceCulture);
            }
        }

        internal static string PidTagBusinessFaxNumber {
            get {
                return ResourceManager.GetString("PidTagBusinessFaxNumber", resourceCulture);
            }
        }

        internal static string PidTagBusinessHomePage {
            get {
                return ResourceManager.GetString("PidTagBusinessHomePage", resourceCulture);
            }
        }

        internal static string PidTagBusinessTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagBusinessTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagCallbackTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagCallbackTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagCallId {
            get {
                return ResourceManager.GetString("PidTagCallId", resourceCulture);
            }
        }

        internal static string PidTagCarTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagCarTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagCdoRecurrenceid {
            get {
                return ResourceManager.GetString("PidTagCdoRecurrenceid", resourceCulture);
            }
        }

        internal static string PidTagChangeKey {
            get {
                return ResourceManager.GetString("PidTagChangeKey", resourceCulture);
            }
        }

        internal static string PidTagChangeNumber {
            get {
                return ResourceManager.GetString("PidTagChangeNumber", resourceCulture);
            }
        }

        internal static string PidTagChildrensNames {
            get {
                return ResourceManager.GetString("PidTagChildrensNames", resourceCulture);
            }
        }

        internal static string PidTagClientActions {
            get {
                return ResourceManager.GetString("PidTagClientActions", resourceCulture);
            }
        }

        internal static string PidTagClientSubmitTime {
            get {
                return ResourceManager.GetString("PidTagClientSubmitTime", resourceCulture);
            }
        }

        internal static string PidTagCodePageId {
            get {
                return ResourceManager.GetString("PidTagCodePageId", resourceCulture);
            }
        }

        internal static string PidTagComment {
            get {
                return ResourceManager.GetString("PidTagComment", resourceCulture);
            }
        }

        internal static string PidTagCompanyMainTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagCompanyMainTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagCompanyName {
            get {
                return ResourceManager.GetString("PidTagCompanyName", resourceCulture);
            }
        }

        internal static string PidTagComputerNetworkName {
            get {
                return ResourceManager.GetString("PidTagComputerNetworkName", resourceCulture);
            }
        }

        internal static string PidTagConflictEntryId {
            get {
                return ResourceManager.GetString("PidTagConflictEntryId", resourceCulture);
            }
        }

        internal static string PidTagContainerClass {
            get {
                return ResourceManager.GetString("PidTagContainerClass", resourceCulture);
            }
        }

        internal static string PidTagContainerContents {
            get {
                return ResourceManager.GetString("PidTagContainerContents", resourceCulture);
            }
        }

        internal static string PidTagContainerFlags {
            get {
                return ResourceManager.GetString("PidTagContainerFlags", resourceCulture);
            }
        }

        internal static string PidTagContainerHierarchy {
            get {
                return ResourceManager.GetString("PidTagContainerHierarchy", resourceCulture);
            }
        }

        internal static string PidTagContentCount {
            get {
                return ResourceManager.GetString("PidTagContentCount", resourceCulture);
            }
        }

        internal static string PidTagContentFilterSpamConfidenceLevel {
            get {
                return ResourceManager.GetString("PidTagContentFilterSpamConfidenceLevel", resourceCulture);
            }
        }

        internal static string PidTagContentUnreadCount {
            get {
                return ResourceManager.GetString("PidTagContentUnreadCount", resourceCulture);
            }
        }

        internal static string PidTagConversationId {
            get {
                return ResourceManager.GetString("PidTagConversationId", resourceCulture);
            }
        }

        internal static string PidTagConversationIndex {
            get {
                return ResourceManager.GetString("PidTagConversationIndex", resourceCulture);
            }
        }

        internal static string PidTagConversationIndexTracking {
            get {
                return ResourceManager.GetString("PidTagConversationIndexTracking", resourceCulture);
            }
        }

        internal static string PidTagConversationTopic {
            get {
                return ResourceManager.GetString("PidTagConversationTopic", resourceCulture);
            }
        }

        internal static string PidTagCountry {
            get {
                return ResourceManager.GetString("PidTagCountry", resourceCulture);
            }
        }

        internal static string PidTagCreationTime {
            get {
                return ResourceManager.GetString("PidTagCreationTime", resourceCulture);
            }
        }

        internal static string PidTagCreatorEntryId {
            get {
                return ResourceManager.GetString("PidTagCreatorEntryId", resourceCulture);
            }
        }

        internal static string PidTagCreatorName {
            get {
                return ResourceManager.GetString("PidTagCreatorName", resourceCulture);
            }
        }

        internal static string PidTagCustomerId {
            get {
                return ResourceManager.GetString("PidTagCustomerId", resourceCulture);
            }
        }

        internal static string PidTagDamBackPatched {
            get {
                return ResourceManager.GetString("PidTagDamBackPatched", resourceCulture);
            }
        }

        internal static string PidTagDamOriginalEntryId {
            get {
                return ResourceManager.GetString("PidTagDamOriginalEntryId", resourceCulture);
            }
        }

        internal static string PidTagDefaultPostMessageClass {
            get {
                return ResourceManager.GetString("PidTagDefaultPostMessageClass", resourceCulture);
            }
        }

        internal static string PidTagDeferredActionMessageOriginalEntryId {
            get {
                return ResourceManager.GetString("PidTagDeferredActionMessageOriginalEntryId", resourceCulture);
            }
        }

        internal static string PidTagDeferredDeliveryTime {
            get {
                return ResourceManager.GetString("PidTagDeferredDeliveryTime", resourceCulture);
            }
        }

        internal static string PidTagDeferredSendNumber {
            get {
                return ResourceManager.GetString("PidTagDeferredSendNumber", resourceCulture);
            }
        }

        internal static string PidTagDeferredSendTime {
            get {
                return ResourceManager.GetString("PidTagDeferredSendTime", resourceCulture);
            }
        }

        internal static string PidTagDeferredSendUnits {
            get {
                return ResourceManager.GetString("PidTagDeferredSendUnits", resourceCulture);
            }
        }

        internal static string PidTagDelegatedByRule {
            get {
                return ResourceManager.GetString("PidTagDelegatedByRule", resourceCulture);
            }
        }

        internal static string PidTagDelegateFlags {
            get {
                return ResourceManager.GetString("PidTagDelegateFlags", resourceCulture);
            }
        }

        internal static string PidTagDeleteAfterSubmit {
            get {
                return ResourceManager.GetString("PidTagDeleteAfterSubmit", resourceCulture);
            }
        }

        internal static string PidTagDeletedCountTotal {
            get {
                return ResourceManager.GetString("PidTagDeletedCountTotal", resourceCulture);
            }
        }

        internal static string PidTagDeletedOn {
            get {
                return ResourceManager.GetString("PidTagDeletedOn", resourceCulture);
            }
        }

        internal static string PidTagDeliverTime {
            get {
                return ResourceManager.GetString("PidTagDeliverTime", resourceCulture);
            }
        }

        internal static string PidTagDepartmentName {
            get {
                return ResourceManager.GetString("PidTagDepartmentName", resourceCulture);
            }
        }

        internal static string PidTagDepth {
            get {
                return ResourceManager.GetString("PidTagDepth", resourceCulture);
            }
        }

        internal static string PidTagDisplayBcc {
            get {
                return ResourceManager.GetString("PidTagDisplayBcc", resourceCulture);
            }
        }

        internal static string PidTagDisplayCc {
            get {
                return ResourceManager.GetString("PidTagDisplayCc", resourceCulture);
            }
        }

        internal static string PidTagDisplayName {
            get {
                return ResourceManager.GetString("PidTagDisplayName", resourceCulture);
            }
        }

        internal static string PidTagDisplayNamePrefix {
            get {
                return ResourceManager.GetString("PidTagDisplayNamePrefix", resourceCulture);
            }
        }

        internal static string PidTagDisplayTo {
            get {
                return ResourceManager.GetString("PidTagDisplayTo", resourceCulture);
            }
        }

        internal static string PidTagDisplayType {
            get {
                return ResourceManager.GetString("PidTagDisplayType", resourceCulture);
            }
        }

        internal static string PidTagDisplayTypeEx {
            get {
                return ResourceManager.GetString("PidTagDisplayTypeEx", resourceCulture);
            }
        }

        internal static string PidTagEmailAddress {
            get {
                return ResourceManager.GetString("PidTagEmailAddress", resourceCulture);
            }
        }

        internal static string PidTagEndDate {
            get {
                return ResourceManager.GetString("PidTagEndDate", resourceCulture);
            }
        }

        internal static string PidTagEntryId {
            get {
                return ResourceManager.GetString("PidTagEntryId", resourceCulture);
            }
        }

        internal static string PidTagExceptionEndTime {
            get {
                return ResourceManager.GetString("PidTagExceptionEndTime", resourceCulture);
            }
        }

        internal static string PidTagExceptionReplaceTime {
            get {
                return ResourceManager.GetString("PidTagExceptionReplaceTime", resourceCulture);
            }
        }

        internal static string PidTagExceptionStartTime {
            get {
                return ResourceManager.GetString("PidTagExceptionStartTime", resourceCulture);
            }
        }

        internal static string PidTagExchangeNTSecurityDescriptor {
            get {
                return ResourceManager.GetString("PidTagExchangeNTSecurityDescriptor", resourceCulture);
            }
        }

        internal static string PidTagExpiryNumber {
            get {
                return ResourceManager.GetString("PidTagExpiryNumber", resourceCulture);
            }
        }

        internal static string PidTagExpiryTime {
            get {
                return ResourceManager.GetString("PidTagExpiryTime", resourceCulture);
            }
        }

        internal static string PidTagExpiryUnits {
            get {
                return ResourceManager.GetString("PidTagExpiryUnits", resourceCulture);
            }
        }

        internal static string PidTagExtendedFolderFlags {
            get {
                return ResourceManager.GetString("PidTagExtendedFolderFlags", resourceCulture);
            }
        }

        internal static string PidTagExtendedRuleMessageActions {
            get {
                return ResourceManager.GetString("PidTagExtendedRuleMessageActions", resourceCulture);
            }
        }

        internal static string PidTagExtendedRuleMessageCondition {
            get {
                return ResourceManager.GetString("PidTagExtendedRuleMessageCondition", resourceCulture);
            }
        }

        internal static string PidTagExtendedRuleSizeLimit {
            get {
                return ResourceManager.GetString("PidTagExtendedRuleSizeLimit", resourceCulture);
            }
        }

        internal static string PidTagFaxNumberOfPages {
            get {
                return ResourceManager.GetString("PidTagFaxNumberOfPages", resourceCulture);
            }
        }

        internal static string PidTagFlagCompleteTime {
            get {
                return ResourceManager.GetString("PidTagFlagCompleteTime", resourceCulture);
            }
        }

        internal static string PidTagFlagStatus {
            get {
                return ResourceManager.GetString("PidTagFlagStatus", resourceCulture);
            }
        }

        internal static string PidTagFlatUrlName {
            get {
                return ResourceManager.GetString("PidTagFlatUrlName", resourceCulture);
            }
        }

        internal static string PidTagFolderAssociatedContents {
            get {
                return ResourceManager.GetString("PidTagFolderAssociatedContents", resourceCulture);
            }
        }

        internal static string PidTagFolderFlags {
            get {
                return ResourceManager.GetString("PidTagFolderFlags", resourceCulture);
            }
        }

        internal static string PidTagFolderId {
            get {
                return ResourceManager.GetString("PidTagFolderId", resourceCulture);
            }
        }

        internal static string PidTagFolderType {
            get {
                return ResourceManager.GetString("PidTagFolderType", resourceCulture);
            }
        }

        internal static string PidTagFollowupIcon {
            get {
                return ResourceManager.GetString("PidTagFollowupIcon", resourceCulture);
            }
        }

        internal static string PidTagFreeBusyCountMonths {
            get {
                return ResourceManager.GetString("PidTagFreeBusyCountMonths", resourceCulture);
            }
        }

        internal static string PidTagFreeBusyEntryIds {
            get {
                return ResourceManager.GetString("PidTagFreeBusyEntryIds", resourceCulture);
            }
        }

        internal static string PidTagFreeBusyMessageEmailAddress {
            get {
                return ResourceManager.GetString("PidTagFreeBusyMessageEmailAddress", resourceCulture);
            }
        }

        internal static string PidTagFreeBusyPublishEnd {
            get {
                return ResourceManager.GetString("PidTagFreeBusyPublishEnd", resourceCulture);
            }
        }

        internal static string PidTagFreeBusyPublishStart {
            get {
                return ResourceManager.GetString("PidTagFreeBusyPublishStart", resourceCulture);
            }
        }

        internal static string PidTagFreeBusyRangeTimestamp {
            get {
                return ResourceManager.GetString("PidTagFreeBusyRangeTimestamp", resourceCulture);
            }
        }

        internal static string PidTagFtpSite {
            get {
                return ResourceManager.GetString("PidTagFtpSite", resourceCulture);
            }
        }

        internal static string PidTagGatewayNeedsToRefresh {
            get {
                return ResourceManager.GetString("PidTagGatewayNeedsToRefresh", resourceCulture);
            }
        }

        internal static string PidTagGender {
            get {
                return ResourceManager.GetString("PidTagGender", resourceCulture);
            }
        }

        internal static string PidTagGeneration {
            get {
                return ResourceManager.GetString("PidTagGeneration", resourceCulture);
            }
        }

        internal static string PidTagGivenName {
            get {
                return ResourceManager.GetString("PidTagGivenName", resourceCulture);
            }
        }

        internal static string PidTagGovernmentIdNumber {
            get {
                return ResourceManager.GetString("PidTagGovernmentIdNumber", resourceCulture);
            }
        }

        internal static string PidTagHasAttachments {
            get {
                return ResourceManager.GetString("PidTagHasAttachments", resourceCulture);
            }
        }

        internal static string PidTagHasDeferredActionMessages {
            get {
                return ResourceManager.GetString("PidTagHasDeferredActionMessages", resourceCulture);
            }
        }

        internal static string PidTagHasNamedProperties {
            get {
                return ResourceManager.GetString("PidTagHasNamedProperties", resourceCulture);
            }
        }

        internal static string PidTagHasRules {
            get {
                return ResourceManager.GetString("PidTagHasRules", resourceCulture);
            }
        }

        internal static string PidTagHierarchyChangeNumber {
            get {
                return ResourceManager.GetString("PidTagHierarchyChangeNumber", resourceCulture);
            }
        }

        internal static string PidTagHierRev {
            get {
                return ResourceManager.GetString("PidTagHierRev", resourceCulture);
            }
        }

        internal static string PidTagHobbies {
            get {
                return ResourceManager.GetString("PidTagHobbies", resourceCulture);
            }
        }

        internal static string PidTagHome2TelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagHome2TelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagHome2TelephoneNumbers {
            get {
                return ResourceManager.GetString("PidTagHome2TelephoneNumbers", resourceCulture);
            }
        }

        internal static string PidTagHomeAddressCity {
            get {
                return ResourceManager.GetString("PidTagHomeAddressCity", resourceCulture);
            }
        }

        internal static string PidTagHomeAddressCountry {
            get {
                return ResourceManager.GetString("PidTagHomeAddressCountry", resourceCulture);
            }
        }

        internal static string PidTagHomeAddressPostalCode {
            get {
                return ResourceManager.GetString("PidTagHomeAddressPostalCode", resourceCulture);
            }
        }

        internal static string PidTagHomeAddressPostOfficeBox {
            get {
                return ResourceManager.GetString("PidTagHomeAddressPostOfficeBox", resourceCulture);
            }
        }

        internal static string PidTagHomeAddressStateOrProvince {
            get {
                return ResourceManager.GetString("PidTagHomeAddressStateOrProvince", resourceCulture);
            }
        }

        internal static string PidTagHomeAddressStreet {
            get {
                return ResourceManager.GetString("PidTagHomeAddressStreet", resourceCulture);
            }
        }

        internal static string PidTagHomeFaxNumber {
            get {
                return ResourceManager.GetString("PidTagHomeFaxNumber", resourceCulture);
            }
        }

        internal static string PidTagHomeTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagHomeTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagHtml {
            get {
                return ResourceManager.GetString("PidTagHtml", resourceCulture);
            }
        }

        internal static string PidTagICalendarEndTime {
            get {
                return ResourceManager.GetString("PidTagICalendarEndTime", resourceCulture);
            }
        }

        internal static string PidTagICalendarReminderNextTime {
            get {
                return ResourceManager.GetString("PidTagICalendarReminderNextTime", resourceCulture);
            }
        }

        internal static string PidTagICalendarStartTime {
            get {
                return ResourceManager.GetString("PidTagICalendarStartTime", resourceCulture);
            }
        }

        internal static string PidTagIconIndex {
            get {
                return ResourceManager.GetString("PidTagIconIndex", resourceCulture);
            }
        }

        internal static string PidTagImportance {
            get {
                return ResourceManager.GetString("PidTagImportance", resourceCulture);
            }
        }

        internal static string PidTagInConflict {
            get {
                return ResourceManager.GetString("PidTagInConflict", resourceCulture);
            }
        }

        internal static string PidTagInitialDetailsPane {
            get {
                return ResourceManager.GetString("PidTagInitialDetailsPane", resourceCulture);
            }
        }

        internal static string PidTagInitials {
            get {
                return ResourceManager.GetString("PidTagInitials", resourceCulture);
            }
        }

        internal static string PidTagInReplyToId {
            get {
                return ResourceManager.GetString("PidTagInReplyToId", resourceCulture);
            }
        }

        internal static string PidTagInstanceKey {
            get {
                return ResourceManager.GetString("PidTagInstanceKey", resourceCulture);
            }
        }

        internal static string PidTagInstanceNum {
            get {
                return ResourceManager.GetString("PidTagInstanceNum", resourceCulture);
            }
        }

        internal static string PidTagInstID {
            get {
                return ResourceManager.GetString("PidTagInstID", resourceCulture);
            }
        }

        internal static string PidTagInternetCodepage {
            get {
                return ResourceManager.GetString("PidTagInternetCodepage", resourceCulture);
            }
        }

        internal static string PidTagInternetMailOverrideFormat {
            get {
                return ResourceManager.GetString("PidTagInternetMailOverrideFormat", resourceCulture);
            }
        }

        internal static string PidTagInternetMessageId {
            get {
                return ResourceManager.GetString("PidTagInternetMessageId", resourceCulture);
            }
        }

        internal static string PidTagInternetReferences {
            get {
                return ResourceManager.GetString("PidTagInternetReferences", resourceCulture);
            }
        }

        internal static string PidTagIpmAppointmentEntryId {
            get {
                return ResourceManager.GetString("PidTagIpmAppointmentEntryId", resourceCulture);
            }
        }

        internal static string PidTagIpmContactEntryId {
            get {
                return ResourceManager.GetString("PidTagIpmContactEntryId", resourceCulture);
            }
        }

        internal static string PidTagIpmDraftsEntryId {
            get {
                return ResourceManager.GetString("PidTagIpmDraftsEntryId", resourceCulture);
            }
        }

        internal static string PidTagIpmJournalEntryId {
            get {
                return ResourceManager.GetString("PidTagIpmJournalEntryId", resourceCulture);
            }
        }

        internal static string PidTagIpmNoteEntryId {
            get {
                return ResourceManager.GetString("PidTagIpmNoteEntryId", resourceCulture);
            }
        }

        internal static string PidTagIpmTaskEntryId {
            get {
                return ResourceManager.GetString("PidTagIpmTaskEntryId", resourceCulture);
            }
        }

        internal static string PidTagIsdnNumber {
            get {
                return ResourceManager.GetString("PidTagIsdnNumber", resourceCulture);
            }
        }

        internal static string PidTagJunkAddRecipientsToSafeSendersList {
            get {
                return ResourceManager.GetString("PidTagJunkAddRecipientsToSafeSendersList", resourceCulture);
            }
        }

        internal static string PidTagJunkIncludeContacts {
            get {
                return ResourceManager.GetString("PidTagJunkIncludeContacts", resourceCulture);
            }
        }

        internal static string PidTagJunkPermanentlyDelete {
            get {
                return ResourceManager.GetString("PidTagJunkPermanentlyDelete", resourceCulture);
            }
        }

        internal static string PidTagJunkPhishingEnableLinks {
            get {
                return ResourceManager.GetString("PidTagJunkPhishingEnableLinks", resourceCulture);
            }
        }

        internal static string PidTagJunkThreshold {
            get {
                return ResourceManager.GetString("PidTagJunkThreshold", resourceCulture);
            }
        }

        internal static string PidTagKeyword {
            get {
                return ResourceManager.GetString("PidTagKeyword", resourceCulture);
            }
        }

        internal static string PidTagLanguage {
            get {
                return ResourceManager.GetString("PidTagLanguage", resourceCulture);
            }
        }

        internal static string PidTagLastModificationTime {
            get {
                return ResourceManager.GetString("PidTagLastModificationTime", resourceCulture);
            }
        }

        internal static string PidTagLastModifierEntryId {
            get {
                return ResourceManager.GetString("PidTagLastModifierEntryId", resourceCulture);
            }
        }

        internal static string PidTagLastModifierName {
            get {
                return ResourceManager.GetString("PidTagLastModifierName", resourceCulture);
            }
        }

        internal static string PidTagLastVerbExecuted {
            get {
                return ResourceManager.GetString("PidTagLastVerbExecuted", resourceCulture);
            }
        }

        internal static string PidTagLastVerbExecutionTime {
            get {
                return ResourceManager.GetString("PidTagLastVerbExecutionTime", resourceCulture);
            }
        }

        internal static string PidTagListHelp {
            get {
                return ResourceManager.GetString("PidTagListHelp", resourceCulture);
            }
        }

        internal static string PidTagListSubscribe {
            get {
                return ResourceManager.GetString("PidTagListSubscribe", resourceCulture);
            }
        }

        internal static string PidTagListUnsubscribe {
            get {
                return ResourceManager.GetString("PidTagListUnsubscribe", resourceCulture);
            }
        }

        internal static string PidTagLocalCommitTime {
            get {
                return ResourceManager.GetString("PidTagLocalCommitTime", resourceCulture);
            }
        }

        internal static string PidTagLocalCommitTimeMax {
            get {
                return ResourceManager.GetString("PidTagLocalCommitTimeMax", resourceCulture);
            }
        }

        internal static string PidTagLocaleId {
            get {
                return ResourceManager.GetString("PidTagLocaleId", resourceCulture);
            }
        }

        internal static string PidTagLocality {
            get {
                return ResourceManager.GetString("PidTagLocality", resourceCulture);
            }
        }

        internal static string PidTagLocation {
            get {
                return ResourceManager.GetString("PidTagLocation", resourceCulture);
            }
        }

        internal static string PidTagMailboxOwnerEntryId {
            get {
                return ResourceManager.GetString("PidTagMailboxOwnerEntryId", resourceCulture);
            }
        }

        internal static string PidTagMailboxOwnerName {
            get {
                return ResourceManager.GetString("PidTagMailboxOwnerName", resourceCulture);
            }
        }

        internal static string PidTagManagerName {
            get {
                return ResourceManager.GetString("PidTagManagerName", resourceCulture);
            }
        }

        internal static string PidTagMappingSignature {
            get {
                return ResourceManager.GetString("PidTagMappingSignature", resourceCulture);
            }
        }

        internal static string PidTagMaximumSubmitMessageSize {
            get {
                return ResourceManager.GetString("PidTagMaximumSubmitMessageSize", resourceCulture);
            }
        }

        internal static string PidTagMemberId {
            get {
                return ResourceManager.GetString("PidTagMemberId", resourceCulture);
            }
        }

        internal static string PidTagMemberName {
            get {
                return ResourceManager.GetString("PidTagMemberName", resourceCulture);
            }
        }

        internal static string PidTagMemberRights {
            get {
                return ResourceManager.GetString("PidTagMemberRights", resourceCulture);
            }
        }

        internal static string PidTagMessageAttachments {
            get {
                return ResourceManager.GetString("PidTagMessageAttachments", resourceCulture);
            }
        }

        internal static string PidTagMessageCcMe {
            get {
                return ResourceManager.GetString("PidTagMessageCcMe", resourceCulture);
            }
        }

        internal static string PidTagMessageClass {
            get {
                return ResourceManager.GetString("PidTagMessageClass", resourceCulture);
            }
        }

        internal static string PidTagMessageCodepage {
            get {
                return ResourceManager.GetString("PidTagMessageCodepage", resourceCulture);
            }
        }

        internal static string PidTagMessageDeliveryTime {
            get {
                return ResourceManager.GetString("PidTagMessageDeliveryTime", resourceCulture);
            }
        }

        internal static string PidTagMessageEditorFormat {
            get {
                return ResourceManager.GetString("PidTagMessageEditorFormat", resourceCulture);
            }
        }

        internal static string PidTagMessageFlags {
            get {
                return ResourceManager.GetString("PidTagMessageFlags", resourceCulture);
            }
        }

        internal static string PidTagMessageHandlingSystemCommonName {
            get {
                return ResourceManager.GetString("PidTagMessageHandlingSystemCommonName", resourceCulture);
            }
        }

        internal static string PidTagMessageLocaleId {
            get {
                return ResourceManager.GetString("PidTagMessageLocaleId", resourceCulture);
            }
        }

        internal static string PidTagMessageRecipientMe {
            get {
                return ResourceManager.GetString("PidTagMessageRecipientMe", resourceCulture);
            }
        }

        internal static string PidTagMessageRecipients {
            get {
                return ResourceManager.GetString("PidTagMessageRecipients", resourceCulture);
            }
        }

        internal static string PidTagMessageSize {
            get {
                return ResourceManager.GetString("PidTagMessageSize", resourceCulture);
            }
        }

        internal static string PidTagMessageSizeExtended {
            get {
                return ResourceManager.GetString("PidTagMessageSizeExtended", resourceCulture);
            }
        }

        internal static string PidTagMessageStatus {
            get {
                return ResourceManager.GetString("PidTagMessageStatus", resourceCulture);
            }
        }

        internal static string PidTagMessageSubmissionId {
            get {
                return ResourceManager.GetString("PidTagMessageSubmissionId", resourceCulture);
            }
        }

        internal static string PidTagMessageToMe {
            get {
                return ResourceManager.GetString("PidTagMessageToMe", resourceCulture);
            }
        }

        internal static string PidTagMid {
            get {
                return ResourceManager.GetString("PidTagMid", resourceCulture);
            }
        }

        internal static string PidTagMiddleName {
            get {
                return ResourceManager.GetString("PidTagMiddleName", resourceCulture);
            }
        }

        internal static string PidTagMimeSkeleton {
            get {
                return ResourceManager.GetString("PidTagMimeSkeleton", resourceCulture);
            }
        }

        internal static string PidTagMobileTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagMobileTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagNativeBody {
            get {
                return ResourceManager.GetString("PidTagNativeBody", resourceCulture);
            }
        }

        internal static string PidTagNextSendAcct {
            get {
                return ResourceManager.GetString("PidTagNextSendAcct", resourceCulture);
            }
        }

        internal static string PidTagNickname {
            get {
                return ResourceManager.GetString("PidTagNickname", resourceCulture);
            }
        }

        internal static string PidTagNonDeliveryReportDiagCode {
            get {
                return ResourceManager.GetString("PidTagNonDeliveryReportDiagCode", resourceCulture);
            }
        }

        internal static string PidTagNonDeliveryReportReasonCode {
            get {
                return ResourceManager.GetString("PidTagNonDeliveryReportReasonCode", resourceCulture);
            }
        }

        internal static string PidTagNonDeliveryReportStatusCode {
            get {
                return ResourceManager.GetString("PidTagNonDeliveryReportStatusCode", resourceCulture);
            }
        }

        internal static string PidTagNonReceiptNotificationRequested {
            get {
                return ResourceManager.GetString("PidTagNonReceiptNotificationRequested", resourceCulture);
            }
        }

        internal static string PidTagNormalizedSubject {
            get {
                return ResourceManager.GetString("PidTagNormalizedSubject", resourceCulture);
            }
        }

        internal static string PidTagObjectType {
            get {
                return ResourceManager.GetString("PidTagObjectType", resourceCulture);
            }
        }

        internal static string PidTagOfficeLocation {
            get {
                return ResourceManager.GetString("PidTagOfficeLocation", resourceCulture);
            }
        }

        internal static string PidTagOfflineAddressBookContainerGuid {
            get {
                return ResourceManager.GetString("PidTagOfflineAddressBookContainerGuid", resourceCulture);
            }
        }

        internal static string PidTagOfflineAddressBookDistinguishedName {
            get {
                return ResourceManager.GetString("PidTagOfflineAddressBookDistinguishedName", resourceCulture);
            }
        }

        internal static string PidTagOfflineAddressBookMessageClass {
            get {
                return ResourceManager.GetString("PidTagOfflineAddressBookMessageClass", resourceCulture);
            }
        }

        internal static string PidTagOfflineAddressBookName {
            get {
                return ResourceManager.GetString("PidTagOfflineAddressBookName", resourceCulture);
            }
        }

        internal static string PidTagOfflineAddressBookSequence {
            get {
                return ResourceManager.GetString("PidTagOfflineAddressBookSequence", resourceCulture);
            }
        }

        internal static string PidTagOfflineAddressBookTruncatedProperties {
            get {
                return ResourceManager.GetString("PidTagOfflineAddressBookTruncatedProperties", resourceCulture);
            }
        }

        internal static string PidTagOrdinalMost {
            get {
                return ResourceManager.GetString("PidTagOrdinalMost", resourceCulture);
            }
        }

        internal static string PidTagOrganizationalIdNumber {
            get {
                return ResourceManager.GetString("PidTagOrganizationalIdNumber", resourceCulture);
            }
        }

        internal static string PidTagOriginalAuthorEntryId {
            get {
                return ResourceManager.GetString("PidTagOriginalAuthorEntryId", resourceCulture);
            }
        }

        internal static string PidTagOriginalAuthorName {
            get {
                return ResourceManager.GetString("PidTagOriginalAuthorName", resourceCulture);
            }
        }

        internal static string PidTagOriginalDeliveryTime {
            get {
                return ResourceManager.GetString("PidTagOriginalDeliveryTime", resourceCulture);
            }
        }

        internal static string PidTagOriginalDisplayBcc {
            get {
                return ResourceManager.GetString("PidTagOriginalDisplayBcc", resourceCulture);
            }
        }

        internal static string PidTagOriginalDisplayCc {
            get {
                return ResourceManager.GetString("PidTagOriginalDisplayCc", resourceCulture);
            }
        }

        internal static string PidTagOriginalDisplayTo {
            get {
                return ResourceManager.GetString("PidTagOriginalDisplayTo", resourceCulture);
            }
        }

        internal static string PidTagOriginalEntryId {
            get {
                return ResourceManager.GetString("PidTagOriginalEntryId", resourceCulture);
            }
        }

        internal static string PidTagOriginalMessageClass {
            get {
                return ResourceManager.GetString("PidTagOriginalMessageClass", resourceCulture);
            }
        }

        internal static string PidTagOriginalMessageId {
            get {
                return ResourceManager.GetString("PidTagOriginalMessageId", resourceCulture);
            }
        }

        internal static string PidTagOriginalSenderAddressType {
            get {
                return ResourceManager.GetString("PidTagOriginalSenderAddressType", resourceCulture);
            }
        }

        internal static string PidTagOriginalSenderEmailAddress {
            get {
                return ResourceManager.GetString("PidTagOriginalSenderEmailAddress", resourceCulture);
            }
        }

        internal static string PidTagOriginalSenderEntryId {
            get {
                return ResourceManager.GetString("PidTagOriginalSenderEntryId", resourceCulture);
            }
        }

        internal static string PidTagOriginalSenderName {
            get {
                return ResourceManager.GetString("PidTagOriginalSenderName", resourceCulture);
            }
        }

        internal static string PidTagOriginalSenderSearchKey {
            get {
                return ResourceManager.GetString("PidTagOriginalSenderSearchKey", resourceCulture);
            }
        }

        internal static string PidTagOriginalSensitivity {
            get {
                return ResourceManager.GetString("PidTagOriginalSensitivity", resourceCulture);
            }
        }

        internal static string PidTagOriginalSentRepresentingAddressType {
            get {
                return ResourceManager.GetString("PidTagOriginalSentRepresentingAddressType", resourceCulture);
            }
        }

        internal static string PidTagOriginalSentRepresentingEmailAddress {
            get {
                return ResourceManager.GetString("PidTagOriginalSentRepresentingEmailAddress", resourceCulture);
            }
        }

        internal static string PidTagOriginalSentRepresentingEntryId {
            get {
                return ResourceManager.GetString("PidTagOriginalSentRepresentingEntryId", resourceCulture);
            }
        }

        internal static string PidTagOriginalSentRepresentingName {
            get {
                return ResourceManager.GetString("PidTagOriginalSentRepresentingName", resourceCulture);
            }
        }

        internal static string PidTagOriginalSentRepresentingSearchKey {
            get {
                return ResourceManager.GetString("PidTagOriginalSentRepresentingSearchKey", resourceCulture);
            }
        }

        internal static string PidTagOriginalSubject {
            get {
                return ResourceManager.GetString("PidTagOriginalSubject", resourceCulture);
            }
        }

        internal static string PidTagOriginalSubmitTime {
            get {
                return ResourceManager.GetString("PidTagOriginalSubmitTime", resourceCulture);
            }
        }

        internal static string PidTagOriginatorDeliveryReportRequested {
            get {
                return ResourceManager.GetString("PidTagOriginatorDeliveryReportRequested", resourceCulture);
            }
        }

        internal static string PidTagOriginatorNonDeliveryReportRequested {
            get {
                return ResourceManager.GetString("PidTagOriginatorNonDeliveryReportRequested", resourceCulture);
            }
        }

        internal static string PidTagOscSyncEnabled {
            get {
                return ResourceManager.GetString("PidTagOscSyncEnabled", resourceCulture);
            }
        }

        internal static string PidTagOtherAddressCity {
            get {
                return ResourceManager.GetString("PidTagOtherAddressCity", resourceCulture);
            }
        }

        internal static string PidTagOtherAddressCountry {
            get {
                return ResourceManager.GetString("PidTagOtherAddressCountry", resourceCulture);
            }
        }

        internal static string PidTagOtherAddressPostalCode {
            get {
                return ResourceManager.GetString("PidTagOtherAddressPostalCode", resourceCulture);
            }
        }

        internal static string PidTagOtherAddressPostOfficeBox {
            get {
                return ResourceManager.GetString("PidTagOtherAddressPostOfficeBox", resourceCulture);
            }
        }

        internal static string PidTagOtherAddressStateOrProvince {
            get {
                return ResourceManager.GetString("PidTagOtherAddressStateOrProvince", resourceCulture);
            }
        }

        internal static string PidTagOtherAddressStreet {
            get {
                return ResourceManager.GetString("PidTagOtherAddressStreet", resourceCulture);
            }
        }

        internal static string PidTagOtherTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagOtherTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagOutOfOfficeState {
            get {
                return ResourceManager.GetString("PidTagOutOfOfficeState", resourceCulture);
            }
        }

        internal static string PidTagOwnerAppointmentId {
            get {
                return ResourceManager.GetString("PidTagOwnerAppointmentId", resourceCulture);
            }
        }

        internal static string PidTagPagerTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagPagerTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagParentEntryId {
            get {
                return ResourceManager.GetString("PidTagParentEntryId", resourceCulture);
            }
        }

        internal static string PidTagParentFolderId {
            get {
                return ResourceManager.GetString("PidTagParentFolderId", resourceCulture);
            }
        }

        internal static string PidTagParentKey {
            get {
                return ResourceManager.GetString("PidTagParentKey", resourceCulture);
            }
        }

        internal static string PidTagParentSourceKey {
            get {
                return ResourceManager.GetString("PidTagParentSourceKey", resourceCulture);
            }
        }

        internal static string PidTagPersonalHomePage {
            get {
                return ResourceManager.GetString("PidTagPersonalHomePage", resourceCulture);
            }
        }

        internal static string PidTagPolicyTag {
            get {
                return ResourceManager.GetString("PidTagPolicyTag", resourceCulture);
            }
        }

        internal static string PidTagPostalAddress {
            get {
                return ResourceManager.GetString("PidTagPostalAddress", resourceCulture);
            }
        }

        internal static string PidTagPostalCode {
            get {
                return ResourceManager.GetString("PidTagPostalCode", resourceCulture);
            }
        }

        internal static string PidTagPostOfficeBox {
            get {
                return ResourceManager.GetString("PidTagPostOfficeBox", resourceCulture);
            }
        }

        internal static string PidTagPredecessorChangeList {
            get {
                return ResourceManager.GetString("PidTagPredecessorChangeList", resourceCulture);
            }
        }

        internal static string PidTagPrimaryFaxNumber {
            get {
                return ResourceManager.GetString("PidTagPrimaryFaxNumber", resourceCulture);
            }
        }

        internal static string PidTagPrimarySendAccount {
            get {
                return ResourceManager.GetString("PidTagPrimarySendAccount", resourceCulture);
            }
        }

        internal static string PidTagPrimaryTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagPrimaryTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagPriority {
            get {
                return ResourceManager.GetString("PidTagPriority", resourceCulture);
            }
        }

        internal static string PidTagProcessed {
            get {
                return ResourceManager.GetString("PidTagProcessed", resourceCulture);
            }
        }

        internal static string PidTagProfession {
            get {
                return ResourceManager.GetString("PidTagProfession", resourceCulture);
            }
        }

        internal static string PidTagProhibitReceiveQuota {
            get {
                return ResourceManager.GetString("PidTagProhibitReceiveQuota", resourceCulture);
            }
        }

        internal static string PidTagProhibitSendQuota {
            get {
                return ResourceManager.GetString("PidTagProhibitSendQuota", resourceCulture);
            }
        }

        internal static string PidTagPurportedSenderDomain {
            get {
                return ResourceManager.GetString("PidTagPurportedSenderDomain", resourceCulture);
            }
        }

        internal static string PidTagRadioTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagRadioTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagRead {
            get {
                return ResourceManager.GetString("PidTagRead", resourceCulture);
            }
        }

        internal static string PidTagReadReceiptAddressType {
            get {
                return ResourceManager.GetString("PidTagReadReceiptAddressType", resourceCulture);
            }
        }

        internal static string PidTagReadReceiptEmailAddress {
            get {
                return ResourceManager.GetString("PidTagReadReceiptEmailAddress", resourceCulture);
            }
        }

        internal static string PidTagReadReceiptEntryId {
            get {
                return ResourceManager.GetString("PidTagReadReceiptEntryId", resourceCulture);
            }
        }

        internal static string PidTagReadReceiptName {
            get {
                return ResourceManager.GetString("PidTagReadReceiptName", resourceCulture);
            }
        }

        internal static string PidTagReadReceiptRequested {
            get {
                return ResourceManager.GetString("PidTagReadReceiptRequested", resourceCulture);
            }
        }

        internal static string PidTagReadReceiptSearchKey {
            get {
                return ResourceManager.GetString("PidTagReadReceiptSearchKey", resourceCulture);
            }
        }

        internal static string PidTagReadReceiptSmtpAddress {
            get {
                return ResourceManager.GetString("PidTagReadReceiptSmtpAddress", resourceCulture);
            }
        }

        internal static string PidTagReceiptTime {
            get {
                return ResourceManager.GetString("PidTagReceiptTime", resourceCulture);
            }
        }

        internal static string PidTagReceivedByAddressType {
            get {
                return ResourceManager.GetString("PidTagReceivedByAddressType", resourceCulture);
            }
        }

        internal static string PidTagReceivedByEmailAddress {
            get {
                return ResourceManager.GetString("PidTagReceivedByEmailAddress", resourceCulture);
            }
        }

        internal static string PidTagReceivedByEntryId {
            get {
                return ResourceManager.GetString("PidTagReceivedByEntryId", resourceCulture);
            }
        }

        internal static string PidTagReceivedByName {
            get {
                return ResourceManager.GetString("PidTagReceivedByName", resourceCulture);
            }
        }

        internal static string PidTagReceivedBySearchKey {
            get {
                return ResourceManager.GetString("PidTagReceivedBySearchKey", resourceCulture);
            }
        }

        internal static string PidTagReceivedBySmtpAddress {
            get {
                return ResourceManager.GetString("PidTagReceivedBySmtpAddress", resourceCulture);
            }
        }

        internal static string PidTagReceivedRepresentingAddressType {
            get {
                return ResourceManager.GetString("PidTagReceivedRepresentingAddressType", resourceCulture);
            }
        }

        internal static string PidTagReceivedRepresentingEmailAddress {
            get {
                return ResourceManager.GetString("PidTagReceivedRepresentingEmailAddress", resourceCulture);
            }
        }

        internal static string PidTagReceivedRepresentingEntryId {
            get {
                return ResourceManager.GetString("PidTagReceivedRepresentingEntryId", resourceCulture);
            }
        }

        internal static string PidTagReceivedRepresentingName {
            get {
                return ResourceManager.GetString("PidTagReceivedRepresentingName", resourceCulture);
            }
        }

        internal static string PidTagReceivedRepresentingSearchKey {
            get {
                return ResourceManager.GetString("PidTagReceivedRepresentingSearchKey", resourceCulture);
            }
        }

        internal static string PidTagReceivedRepresentingSmtpAddress {
            get {
                return ResourceManager.GetString("PidTagReceivedRepresentingSmtpAddress", resourceCulture);
            }
        }

        internal static string PidTagRecipientDisplayName {
            get {
                return ResourceManager.GetString("PidTagRecipientDisplayName", resourceCulture);
            }
        }

        internal static string PidTagRecipientEntryId {
            get {
                return ResourceManager.GetString("PidTagRecipientEntryId", resourceCulture);
            }
        }

        internal static string PidTagRecipientFlags {
            get {
                return ResourceManager.GetString("PidTagRecipientFlags", resourceCulture);
            }
        }

        internal static string PidTagRecipientOrder {
            get {
                return ResourceManager.GetString("PidTagRecipientOrder", resourceCulture);
            }
        }

        internal static string PidTagRecipientProposed {
            get {
                return ResourceManager.GetString("PidTagRecipientProposed", resourceCulture);
            }
        }

        internal static string PidTagRecipientProposedEndTime {
            get {
                return ResourceManager.GetString("PidTagRecipientProposedEndTime", resourceCulture);
            }
        }

        internal static string PidTagRecipientProposedStartTime {
            get {
                return ResourceManager.GetString("PidTagRecipientProposedStartTime", resourceCulture);
            }
        }

        internal static string PidTagRecipientReassignmentProhibited {
            get {
                return ResourceManager.GetString("PidTagRecipientReassignmentProhibited", resourceCulture);
            }
        }

        internal static string PidTagRecipientTrackStatus {
            get {
                return ResourceManager.GetString("PidTagRecipientTrackStatus", resourceCulture);
            }
        }

        internal static string PidTagRecipientTrackStatusTime {
            get {
                return ResourceManager.GetString("PidTagRecipientTrackStatusTime", resourceCulture);
            }
        }

        internal static string PidTagRecipientType {
            get {
                return ResourceManager.GetString("PidTagRecipientType", resourceCulture);
            }
        }

        internal static string PidTagRecordKey {
            get {
                return ResourceManager.GetString("PidTagRecordKey", resourceCulture);
            }
        }

        internal static string PidTagReferredByName {
            get {
                return ResourceManager.GetString("PidTagReferredByName", resourceCulture);
            }
        }

        internal static string PidTagRemindersOnlineEntryId {
            get {
                return ResourceManager.GetString("PidTagRemindersOnlineEntryId", resourceCulture);
            }
        }

        internal static string PidTagRemoteMessageTransferAgent {
            get {
                return ResourceManager.GetString("PidTagRemoteMessageTransferAgent", resourceCulture);
            }
        }

        internal static string PidTagRenderingPosition {
            get {
                return ResourceManager.GetString("PidTagRenderingPosition", resourceCulture);
            }
        }

        internal static string PidTagReplyRecipientEntries {
            get {
                return ResourceManager.GetString("PidTagReplyRecipientEntries", resourceCulture);
            }
        }

        internal static string PidTagReplyRecipientNames {
            get {
                return ResourceManager.GetString("PidTagReplyRecipientNames", resourceCulture);
            }
        }

        internal static string PidTagReplyRequested {
            get {
                return ResourceManager.GetString("PidTagReplyRequested", resourceCulture);
            }
        }

        internal static string PidTagReplyTemplateId {
            get {
                return ResourceManager.GetString("PidTagReplyTemplateId", resourceCulture);
            }
        }

        internal static string PidTagReplyTime {
            get {
                return ResourceManager.GetString("PidTagReplyTime", resourceCulture);
            }
        }

        internal static string PidTagReportDisposition {
            get {
                return ResourceManager.GetString("PidTagReportDisposition", resourceCulture);
            }
        }

        internal static string PidTagReportDispositionMode {
            get {
                return ResourceManager.GetString("PidTagReportDispositionMode", resourceCulture);
            }
        }

        internal static string PidTagReportEntryId {
            get {
                return ResourceManager.GetString("PidTagReportEntryId", resourceCulture);
            }
        }

        internal static string PidTagReportingMessageTransferAgent {
            get {
                return ResourceManager.GetString("PidTagReportingMessageTransferAgent", resourceCulture);
            }
        }

        internal static string PidTagReportName {
            get {
                return ResourceManager.GetString("PidTagReportName", resourceCulture);
            }
        }

        internal static string PidTagReportSearchKey {
            get {
                return ResourceManager.GetString("PidTagReportSearchKey", resourceCulture);
            }
        }

        internal static string PidTagReportTag {
            get {
                return ResourceManager.GetString("PidTagReportTag", resourceCulture);
            }
        }

        internal static string PidTagReportText {
            get {
                return ResourceManager.GetString("PidTagReportText", resourceCulture);
            }
        }

        internal static string PidTagReportTime {
            get {
                return ResourceManager.GetString("PidTagReportTime", resourceCulture);
            }
        }

        internal static string PidTagResolveMethod {
            get {
                return ResourceManager.GetString("PidTagResolveMethod", resourceCulture);
            }
        }

        internal static string PidTagResponseRequested {
            get {
                return ResourceManager.GetString("PidTagResponseRequested", resourceCulture);
            }
        }

        internal static string PidTagResponsibility {
            get {
                return ResourceManager.GetString("PidTagResponsibility", resourceCulture);
            }
        }

        internal static string PidTagRetentionDate {
            get {
                return ResourceManager.GetString("PidTagRetentionDate", resourceCulture);
            }
        }

        internal static string PidTagRetentionFlags {
            get {
                return ResourceManager.GetString("PidTagRetentionFlags", resourceCulture);
            }
        }

        internal static string PidTagRetentionPeriod {
            get {
                return ResourceManager.GetString("PidTagRetentionPeriod", resourceCulture);
            }
        }

        internal static string PidTagRights {
            get {
                return ResourceManager.GetString("PidTagRights", resourceCulture);
            }
        }

        internal static string PidTagRoamingDatatypes {
            get {
                return ResourceManager.GetString("PidTagRoamingDatatypes", resourceCulture);
            }
        }

        internal static string PidTagRoamingDictionary {
            get {
                return ResourceManager.GetString("PidTagRoamingDictionary", resourceCulture);
            }
        }

        internal static string PidTagRoamingXmlStream {
            get {
                return ResourceManager.GetString("PidTagRoamingXmlStream", resourceCulture);
            }
        }

        internal static string PidTagRowid {
            get {
                return ResourceManager.GetString("PidTagRowid", resourceCulture);
            }
        }

        internal static string PidTagRowType {
            get {
                return ResourceManager.GetString("PidTagRowType", resourceCulture);
            }
        }

        internal static string PidTagRtfCompressed {
            get {
                return ResourceManager.GetString("PidTagRtfCompressed", resourceCulture);
            }
        }

        internal static string PidTagRtfInSync {
            get {
                return ResourceManager.GetString("PidTagRtfInSync", resourceCulture);
            }
        }

        internal static string PidTagRuleActionNumber {
            get {
                return ResourceManager.GetString("PidTagRuleActionNumber", resourceCulture);
            }
        }

        internal static string PidTagRuleActions {
            get {
                return ResourceManager.GetString("PidTagRuleActions", resourceCulture);
            }
        }

        internal static string PidTagRuleActionType {
            get {
                return ResourceManager.GetString("PidTagRuleActionType", resourceCulture);
            }
        }

        internal static string PidTagRuleCondition {
            get {
                return ResourceManager.GetString("PidTagRuleCondition", resourceCulture);
            }
        }

        internal static string PidTagRuleError {
            get {
                return ResourceManager.GetString("PidTagRuleError", resourceCulture);
            }
        }

        internal static string PidTagRuleFolderEntryId {
            get {
                return ResourceManager.GetString("PidTagRuleFolderEntryId", resourceCulture);
            }
        }

        internal static string PidTagRuleId {
            get {
                return ResourceManager.GetString("PidTagRuleId", resourceCulture);
            }
        }

        internal static string PidTagRuleIds {
            get {
                return ResourceManager.GetString("PidTagRuleIds", resourceCulture);
            }
        }

        internal static string PidTagRuleLevel {
            get {
                return ResourceManager.GetString("PidTagRuleLevel", resourceCulture);
            }
        }

        internal static string PidTagRuleMessageLevel {
            get {
                return ResourceManager.GetString("PidTagRuleMessageLevel", resourceCulture);
            }
        }

        internal static string PidTagRuleMessageName {
            get {
                return ResourceManager.GetString("PidTagRuleMessageName", resourceCulture);
            }
        }

        internal static string PidTagRuleMessageProvider {
            get {
                return ResourceManager.GetString("PidTagRuleMessageProvider", resourceCulture);
            }
        }

        internal static string PidTagRuleMessageProviderData {
            get {
                return ResourceManager.GetString("PidTagRuleMessageProviderData", resourceCulture);
            }
        }

        internal static string PidTagRuleMessageSequence {
            get {
                return ResourceManager.GetString("PidTagRuleMessageSequence", resourceCulture);
            }
        }

        internal static string PidTagRuleMessageState {
            get {
                return ResourceManager.GetString("PidTagRuleMessageState", resourceCulture);
            }
        }

        internal static string PidTagRuleMessageUserFlags {
            get {
                return ResourceManager.GetString("PidTagRuleMessageUserFlags", resourceCulture);
            }
        }

        internal static string PidTagRuleName {
            get {
                return ResourceManager.GetString("PidTagRuleName", resourceCulture);
            }
        }

        internal static string PidTagRuleProvider {
            get {
                return ResourceManager.GetString("PidTagRuleProvider", resourceCulture);
            }
        }

        internal static string PidTagRuleProviderData {
            get {
                return ResourceManager.GetString("PidTagRuleProviderData", resourceCulture);
            }
        }

        internal static string PidTagRuleSequence {
            get {
                return ResourceManager.GetString("PidTagRuleSequence", resourceCulture);
            }
        }

        internal static string PidTagRuleState {
            get {
                return ResourceManager.GetString("PidTagRuleState", resourceCulture);
            }
        }

        internal static string PidTagRuleUserFlags {
            get {
                return ResourceManager.GetString("PidTagRuleUserFlags", resourceCulture);
            }
        }

        internal static string PidTagRwRulesStream {
            get {
                return ResourceManager.GetString("PidTagRwRulesStream", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoAppointmentTombstone {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoAppointmentTombstone", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoAutoAcceptAppointments {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoAutoAcceptAppointments", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoDelegateEntryIds {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoDelegateEntryIds", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoDelegateNames {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoDelegateNames", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoDelegateNamesW {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoDelegateNamesW", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoDelegatorWantsCopy {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoDelegatorWantsCopy", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoDelegatorWantsInfo {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoDelegatorWantsInfo", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoDisallowOverlappingAppts {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoDisallowOverlappingAppts", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoDisallowRecurringAppts {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoDisallowRecurringAppts", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoDontMailDelegates {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoDontMailDelegates", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoFreeBusy {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoFreeBusy", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoFreeBusyAway {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoFreeBusyAway", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoFreeBusyBusy {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoFreeBusyBusy", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoFreeBusyMerged {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoFreeBusyMerged", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoFreeBusyTentative {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoFreeBusyTentative", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoMonthsAway {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoMonthsAway", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoMonthsBusy {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoMonthsBusy", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoMonthsMerged {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoMonthsMerged", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoMonthsTentative {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoMonthsTentative", resourceCulture);
            }
        }

        internal static string PidTagScheduleInfoResourceType {
            get {
                return ResourceManager.GetString("PidTagScheduleInfoResourceType", resourceCulture);
            }
        }

        internal static string PidTagSchedulePlusFreeBusyEntryId {
            get {
                return ResourceManager.GetString("PidTagSchedulePlusFreeBusyEntryId", resourceCulture);
            }
        }

        internal static string PidTagScriptData {
            get {
                return ResourceManager.GetString("PidTagScriptData", resourceCulture);
            }
        }

        internal static string PidTagSearchFolderDefinition {
            get {
                return ResourceManager.GetString("PidTagSearchFolderDefinition", resourceCulture);
            }
        }

        internal static string PidTagSearchFolderEfpFlags {
            get {
                return ResourceManager.GetString("PidTagSearchFolderEfpFlags", resourceCulture);
            }
        }

        internal static string PidTagSearchFolderExpiration {
            get {
                return ResourceManager.GetString("PidTagSearchFolderExpiration", resourceCulture);
            }
        }

        internal static string PidTagSearchFolderId {
            get {
                return ResourceManager.GetString("PidTagSearchFolderId", resourceCulture);
            }
        }

        internal static string PidTagSearchFolderLastUsed {
            get {
                return ResourceManager.GetString("PidTagSearchFolderLastUsed", resourceCulture);
            }
        }

        internal static string PidTagSearchFolderRecreateInfo {
            get {
                return ResourceManager.GetString("PidTagSearchFolderRecreateInfo", resourceCulture);
            }
        }

        internal static string PidTagSearchFolderStorageType {
            get {
                return ResourceManager.GetString("PidTagSearchFolderStorageType", resourceCulture);
            }
        }

        internal static string PidTagSearchFolderTag {
            get {
                return ResourceManager.GetString("PidTagSearchFolderTag", resourceCulture);
            }
        }

        internal static string PidTagSearchFolderTemplateId {
            get {
                return ResourceManager.GetString("PidTagSearchFolderTemplateId", resourceCulture);
            }
        }

        internal static string PidTagSearchKey {
            get {
                return ResourceManager.GetString("PidTagSearchKey", resourceCulture);
            }
        }

        internal static string PidTagSecurityDescriptorAsXml {
            get {
                return ResourceManager.GetString("PidTagSecurityDescriptorAsXml", resourceCulture);
            }
        }

        internal static string PidTagSelectable {
            get {
                return ResourceManager.GetString("PidTagSelectable", resourceCulture);
            }
        }

        internal static string PidTagSenderAddressType {
            get {
                return ResourceManager.GetString("PidTagSenderAddressType", resourceCulture);
            }
        }

        internal static string PidTagSenderEmailAddress {
            get {
                return ResourceManager.GetString("PidTagSenderEmailAddress", resourceCulture);
            }
        }

        internal static string PidTagSenderEntryId {
            get {
                return ResourceManager.GetString("PidTagSenderEntryId", resourceCulture);
            }
        }

        internal static string PidTagSenderIdStatus {
            get {
                return ResourceManager.GetString("PidTagSenderIdStatus", resourceCulture);
            }
        }

        internal static string PidTagSenderName {
            get {
                return ResourceManager.GetString("PidTagSenderName", resourceCulture);
            }
        }

        internal static string PidTagSenderSearchKey {
            get {
                return ResourceManager.GetString("PidTagSenderSearchKey", resourceCulture);
            }
        }

        internal static string PidTagSenderSmtpAddress {
            get {
                return ResourceManager.GetString("PidTagSenderSmtpAddress", resourceCulture);
            }
        }

        internal static string PidTagSenderTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagSenderTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagSendInternetEncoding {
            get {
                return ResourceManager.GetString("PidTagSendInternetEncoding", resourceCulture);
            }
        }

        internal static string PidTagSendRichInfo {
            get {
                return ResourceManager.GetString("PidTagSendRichInfo", resourceCulture);
            }
        }

        internal static string PidTagSensitivity {
            get {
                return ResourceManager.GetString("PidTagSensitivity", resourceCulture);
            }
        }

        internal static string PidTagSentMailSvrEID {
            get {
                return ResourceManager.GetString("PidTagSentMailSvrEID", resourceCulture);
            }
        }

        internal static string PidTagSentRepresentingAddressType {
            get {
                return ResourceManager.GetString("PidTagSentRepresentingAddressType", resourceCulture);
            }
        }

        internal static string PidTagSentRepresentingEmailAddress {
            get {
                return ResourceManager.GetString("PidTagSentRepresentingEmailAddress", resourceCulture);
            }
        }

        internal static string PidTagSentRepresentingEntryId {
            get {
                return ResourceManager.GetString("PidTagSentRepresentingEntryId", resourceCulture);
            }
        }

        internal static string PidTagSentRepresentingFlags {
            get {
                return ResourceManager.GetString("PidTagSentRepresentingFlags", resourceCulture);
            }
        }

        internal static string PidTagSentRepresentingName {
            get {
                return ResourceManager.GetString("PidTagSentRepresentingName", resourceCulture);
            }
        }

        internal static string PidTagSentRepresentingSearchKey {
            get {
                return ResourceManager.GetString("PidTagSentRepresentingSearchKey", resourceCulture);
            }
        }

        internal static string PidTagSentRepresentingSmtpAddress {
            get {
                return ResourceManager.GetString("PidTagSentRepresentingSmtpAddress", resourceCulture);
            }
        }

        internal static string PidTagSerializedReplidGuidMap {
            get {
                return ResourceManager.GetString("PidTagSerializedReplidGuidMap", resourceCulture);
            }
        }

        internal static string PidTagSmtpAddress {
            get {
                return ResourceManager.GetString("PidTagSmtpAddress", resourceCulture);
            }
        }

        internal static string PidTagSortLocaleId {
            get {
                return ResourceManager.GetString("PidTagSortLocaleId", resourceCulture);
            }
        }

        internal static string PidTagSourceKey {
            get {
                return ResourceManager.GetString("PidTagSourceKey", resourceCulture);
            }
        }

        internal static string PidTagSpokenName {
            get {
                return ResourceManager.GetString("PidTagSpokenName", resourceCulture);
            }
        }

        internal static string PidTagSpouseName {
            get {
                return ResourceManager.GetString("PidTagSpouseName", resourceCulture);
            }
        }

        internal static string PidTagStartDate {
            get {
                return ResourceManager.GetString("PidTagStartDate", resourceCulture);
            }
        }

        internal static string PidTagStartDateEtc {
            get {
                return ResourceManager.GetString("PidTagStartDateEtc", resourceCulture);
            }
        }

        internal static string PidTagStateOrProvince {
            get {
                return ResourceManager.GetString("PidTagStateOrProvince", resourceCulture);
            }
        }

        internal static string PidTagStoreEntryId {
            get {
                return ResourceManager.GetString("PidTagStoreEntryId", resourceCulture);
            }
        }

        internal static string PidTagStoreState {
            get {
                return ResourceManager.GetString("PidTagStoreState", resourceCulture);
            }
        }

        internal static string PidTagStoreSupportMask {
            get {
                return ResourceManager.GetString("PidTagStoreSupportMask", resourceCulture);
            }
        }

        internal static string PidTagStreetAddress {
            get {
                return ResourceManager.GetString("PidTagStreetAddress", resourceCulture);
            }
        }

        internal static string PidTagSubfolders {
            get {
                return ResourceManager.GetString("PidTagSubfolders", resourceCulture);
            }
        }

        internal static string PidTagSubject {
            get {
                return ResourceManager.GetString("PidTagSubject", resourceCulture);
            }
        }

        internal static string PidTagSubjectPrefix {
            get {
                return ResourceManager.GetString("PidTagSubjectPrefix", resourceCulture);
            }
        }

        internal static string PidTagSupplementaryInfo {
            get {
                return ResourceManager.GetString("PidTagSupplementaryInfo", resourceCulture);
            }
        }

        internal static string PidTagSurname {
            get {
                return ResourceManager.GetString("PidTagSurname", resourceCulture);
            }
        }

        internal static string PidTagSwappedToDoData {
            get {
                return ResourceManager.GetString("PidTagSwappedToDoData", resourceCulture);
            }
        }

        internal static string PidTagSwappedToDoStore {
            get {
                return ResourceManager.GetString("PidTagSwappedToDoStore", resourceCulture);
            }
        }

        internal static string PidTagTargetEntryId {
            get {
                return ResourceManager.GetString("PidTagTargetEntryId", resourceCulture);
            }
        }

        internal static string PidTagTelecommunicationsDeviceForDeafTelephoneNumber {
            get {
                return ResourceManager.GetString("PidTagTelecommunicationsDeviceForDeafTelephoneNumber", resourceCulture);
            }
        }

        internal static string PidTagTelexNumber {
            get {
                return ResourceManager.GetString("PidTagTelexNumber", resourceCulture);
            }
        }

        internal static string PidTagTemplateData {
            get {
                return ResourceManager.GetString("PidTagTemplateData", resourceCulture);
            }
        }

        internal static string PidTagTemplateid {
            get {
                return ResourceManager.GetString("PidTagTemplateid", resourceCulture);
            }
        }

        internal static string PidTagTextAttachmentCharset {
            get {
                return ResourceManager.GetString("PidTagTextAttachmentCharset", resourceCulture);
            }
        }

        internal static string PidTagThumbnailPhoto {
            get {
                return ResourceManager.GetString("PidTagThumbnailPhoto", resourceCulture);
            }
        }

        internal static string PidTagTitle {
            get {
                return ResourceManager.GetString("PidTagTitle", resourceCulture);
            }
        }

        internal static string PidTagTnefCorrelationKey {
            get {
                return ResourceManager.GetString("PidTagTnefCorrelationKey", resourceCulture);
            }
        }

        internal static string PidTagToDoItemFlags {
            get {
                return ResourceManager.GetString("PidTagToDoItemFlags", resourceCulture);
            }
        }

        internal static string PidTagTransmittableDisplayName {
            get {
                return ResourceManager.GetString("PidTagTransmittableDisplayName", resourceCulture);
            }
        }

        internal static string PidTagTransportMessageHeaders {
            get {
                return ResourceManager.GetString("PidTagTransportMessageHeaders", resourceCulture);
            }
        }

        internal static string PidTagTrustSender {
            get {
                return ResourceManager.GetString("PidTagTrustSender", resourceCulture);
            }
        }

        internal static string PidTagUserCertificate {
            get {
                return ResourceManager.GetString("PidTagUserCertificate", resourceCulture);
            }
        }

        internal static string PidTagUserEntryId {
            get {
                return ResourceManager.GetString("PidTagUserEntryId", resourceCulture);
            }
        }

        internal static string PidTagUserX509Certificate {
            get {
                return ResourceManager.GetString("PidTagUserX509Certificate", resourceCulture);
            }
        }

        internal static string PidTagViewDescriptorBinary {
            get {
                return ResourceManager.GetString("PidTagViewDescriptorBinary", resourceCulture);
            }
        }

        internal static string PidTagViewDescriptorName {
            get {
                return ResourceManager.GetString("PidTagViewDescriptorName", resourceCulture);
            }
        }

        internal static string PidTagViewDescriptorStrings {
            get {
                return ResourceManager.GetString("PidTagViewDescriptorStrings", resourceCulture);
            }
        }

        internal static string PidTagViewDescriptorVersion {
            get {
                return ResourceManager.GetString("PidTagViewDescriptorVersion", resourceCulture);
            }
        }

        internal static string PidTagVoiceMessageAttachmentOrder {
            get {
                return ResourceManager.GetString("PidTagVoiceMessageAttachmentOrder", resourceCulture);
            }
        }

        internal static string PidTagVoiceMessageDuration {
            get {
                return ResourceManager.GetString("PidTagVoiceMessageDuration", resourceCulture);
            }
        }

        internal static string PidTagVoiceMessageSenderName {
            get {
                return ResourceManager.GetString("PidTagVoiceMessageSenderName", resourceCulture);
            }
        }

        internal static string PidTagWeddingAnniversary {
            get {
                return ResourceManager.GetString("PidTagWeddingAnniversary", resourceCulture);
            }
        }

        internal static string PidTagWlinkAddressBookEID {
            get {
                return ResourceManager.GetString("PidTagWlinkAddressBookEID", resourceCulture);
            }
        }

        internal static string PidTagWlinkAddressBookStoreEID {
            get {
                return ResourceManager.GetString("PidTagWlinkAddressBookStoreEID", resourceCulture);
            }
        }

        internal static string PidTagWlinkCalendarColor {
            get {
                return ResourceManager.GetString("PidTagWlinkCalendarColor", resourceCulture);
            }
        }

        internal static string PidTagWlinkClientID {
            get {
                return ResourceManager.GetString("PidTagWlinkClientID", resourceCulture);
            }
        }

        internal static string PidTagWlinkEntryId {
            get {
                return ResourceManager.GetString("PidTagWlinkEntryId", resourceCulture);
            }
        }

        internal static string PidTagWlinkFlags {
            get {
                return ResourceManager.GetString("PidTagWlinkFlags", resourceCulture);
            }
        }

        internal static string PidTagWlinkFolderType {
            get {
                return ResourceManager.GetString("PidTagWlinkFolderType", resourceCulture);
            }
        }

        internal static string PidTagWlinkGroupClsid {
            get {
                return ResourceManager.GetString("PidTagWlinkGroupClsid", resourceCulture);
            }
        }

        internal static string PidTagWlinkGroupHeaderID {
            get {
                return ResourceManager.GetString("PidTagWlinkGroupHeaderID", resourceCulture);
            }
        }

        internal static string PidTagWlinkGroupName {
            get {
                return ResourceManager.GetString("PidTagWlinkGroupName", resourceCulture);
            }
        }

        internal static string PidTagWlinkOrdinal {
            get {
                return ResourceManager.GetString("PidTagWlinkOrdinal", resourceCulture);
            }
        }

        internal static string PidTagWlinkRecordKey {
            get {
                return ResourceManager.GetString("PidTagWlinkRecordKey", resourceCulture);
            }
        }

        internal static string PidTagWlinkROGroupType {
            get {
                return ResourceManager.GetString("PidTagWlinkROGroupType", resourceCulture);
            }
        }

        internal static string PidTagWlinkSaveStamp {
            get {
                return ResourceManager.GetString("PidTagWlinkSaveStamp", resourceCulture);
            }
        }

        internal static string PidTagWlinkSection {
            get {
                return ResourceManager.GetString("PidTagWlinkSection", resourceCulture);
            }
        }

        internal static string PidTagWlinkStoreEntryId {
            get {
                return ResourceManager.GetString("PidTagWlinkStoreEntryId", resourceCulture);
            }
        }

        internal static string PidTagWlinkType {
            get {
                return ResourceManager.GetString("PidTagWlinkType", resourceCulture);
            }
        }
    }
}

#pragma warning restore 1591
