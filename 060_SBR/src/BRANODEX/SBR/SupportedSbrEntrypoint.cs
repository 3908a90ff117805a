/*
 * Describes one entry point as a data contract. Each public property stores its value in a private
 * backing field and then calls RaisePropertyChanged with its own name, so every assignment
 * produces a notification. SupportedSbrEntrypoint carries scalar settings plus one
 * AcceptConnectorSettings object, which uses the same field-then-notify pattern for a connection
 * string and a list of filter strings. A DataContractSerializer exchanges the members marked
 * DataMember, while the static Version field sits outside any instance's data.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace BRANODEX.SBR
{
    /// <summary>
    /// With DataContract present, a DataContractSerializer writes only the DataMember properties
    /// below. Serializable also opts the type into field-based runtime serialization.
    /// </summary>
    [Serializable][DataContract]
    public class SupportedSbrEntrypoint : SbrBase
    {
        /// <summary>
        /// Leaves every field at its default: numbers are 0, flags are false, and strings,
        /// LicentieID and AcceptConnectorSettings are null.
        /// </summary>
        public SupportedSbrEntrypoint() { }

        /// <summary>
        /// Static and public, so all instances share it, any caller can change it, and it is not
        /// serialized with an instance.
        /// </summary>
        public static int Version = 2;

        private int iD;
        /// <summary>
        /// Deserialization assigns DataMember properties through their setters, so
        /// RaisePropertyChanged also runs while an instance is being read.
        /// </summary>
        [DataMember]
        public int ID
        {
            get { return iD; }
            // The setter does not compare with the old value, so assigning the same ID again still
            // raises a notification, for example setting 5 when iD is already 5.
            set
            {
                iD = value;
                RaisePropertyChanged("ID");
            }
        }

        private string entrypoint;
        [DataMember]
        public string Entrypoint
        {
            get { return entrypoint; }
            set
            {
                entrypoint = value;
                RaisePropertyChanged("Entrypoint");
            }
        }

        private int uitvragendePartij;
        [DataMember]
        public int UitvragendePartij
        {
            get { return uitvragendePartij; }
            set
            {
                uitvragendePartij = value;
                RaisePropertyChanged("UitvragendePartij");
            }
        }

        private string friendlyName;
        [DataMember]
        public string FriendlyName
        {
            get { return friendlyName; }
            set
            {
                friendlyName = value;
                RaisePropertyChanged("FriendlyName");
            }
        }

        private string pmSbrDefinitionFile;
        [DataMember]
        public string PmSbrDefinitionFile
        {
            get { return pmSbrDefinitionFile; }
            set
            {
                pmSbrDefinitionFile = value;
                RaisePropertyChanged("PmSbrDefinitionFile");
            }
        }

        /// <summary>
        /// Boekjaar and TaxonomieJaar are independent ints, and nothing here keeps them in step or
        /// checks their range.
        /// </summary>
        private int boekjaar;
        [DataMember]
        public int Boekjaar
        {
            get { return boekjaar; }
            set
            {
                boekjaar = value;
                RaisePropertyChanged("Boekjaar");
            }
        }

        private int taxonomieJaar;
        [DataMember]
        public int TaxonomieJaar
        {
            get { return taxonomieJaar; }
            set
            {
                taxonomieJaar = value;
                RaisePropertyChanged("TaxonomieJaar");
            }
        }

        private bool isBeta;
        [DataMember]
        public bool IsBeta
        {
            get { return isBeta; }
            set
            {
                isBeta = value;
                RaisePropertyChanged("IsBeta");
            }
        }

        private int? licentieID;
        /// <summary>
        /// IsRequired = false lets incoming data omit this member, in which case the value stays
        /// null. Because the type is int?, null is a distinct not-set state next to any number,
        /// including 0.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? LicentieID
        {
            get { return licentieID; }
            set
            {
                licentieID = value;
                RaisePropertyChanged("LicentieID");
            }
        }

        private int toelichtingRapportType;
        [DataMember]
        public int ToelichtingRapportType
        {
            get { return toelichtingRapportType; }
            set
            {
                toelichtingRapportType = value;
                RaisePropertyChanged("ToelichtingRapportType");
            }
        }

        private bool hasTordeLix;
        [DataMember]
        public bool HasTordeLix
        {
            get { return hasTordeLix; }
            set
            {
                hasTordeLix = value;
                RaisePropertyChanged("HasTordeLix");
            }
        }

        /// <summary>
        /// Any int is accepted, including 0 or negative values, since no bound is enforced here.
        /// </summary>
        private int maxAantalPerioden;
        [DataMember]
        public int MaxAantalPerioden
        {
            get { return maxAantalPerioden; }
            set
            {
                maxAantalPerioden = value;
                RaisePropertyChanged("MaxAantalPerioden");
            }
        }

        private bool hasRelatieEnkelvoudig;
        [DataMember]
        public bool HasRelatieEnkelvoudig
        {
            get { return hasRelatieEnkelvoudig; }
            set
            {
                hasRelatieEnkelvoudig = value;
                RaisePropertyChanged("HasRelatieEnkelvoudig");
            }
        }

        private string berichtSoort;
        [DataMember]
        public string BerichtSoort
        {
            get { return berichtSoort; }
            set
            {
                berichtSoort = value;
                RaisePropertyChanged("BerichtSoort");
            }
        }

        private int bedrijfsklasse;
        [DataMember]
        public int Bedrijfsklasse
        {
            get { return bedrijfsklasse; }
            set
            {
                bedrijfsklasse = value;
                RaisePropertyChanged("Bedrijfsklasse");
            }
        }

        private bool hasControleplichtig;
        [DataMember]
        public bool HasControleplichtig
        {
            get { return hasControleplichtig; }
            set
            {
                hasControleplichtig = value;
                RaisePropertyChanged("HasControleplichtig");
            }
        }

        private int rechtsvormType;
        [DataMember]
        public int RechtsvormType
        {
            get { return rechtsvormType; }
            set
            {
                rechtsvormType = value;
                RaisePropertyChanged("RechtsvormType");
            }
        }

        private bool hasRelatieVerbindingen;
        [DataMember]
        public bool HasRelatieVerbindingen
        {
            get { return hasRelatieVerbindingen; }
            set
            {
                hasRelatieVerbindingen = value;
                RaisePropertyChanged("HasRelatieVerbindingen");
            }
        }

        private bool hasRelatieDaebNietDaeb;
        [DataMember]
        public bool HasRelatieDaebNietDaeb
        {
            get { return hasRelatieDaebNietDaeb; }
            set
            {
                hasRelatieDaebNietDaeb = value;
                RaisePropertyChanged("HasRelatieDaebNietDaeb");
            }
        }

        /// <summary>
        /// This holds a reference to a separate notifying object, so changes made inside that
        /// object raise its own notifications, not a change of this property.
        /// </summary>
        private AcceptConnectorSettings acceptConnectorSettings;
        [DataMember]
        public AcceptConnectorSettings AcceptConnectorSettings
        {
            get { return acceptConnectorSettings; }
            set
            {
                acceptConnectorSettings = value;
                RaisePropertyChanged("AcceptConnectorSettings");
            }
        }
    }

    /// <summary>
    /// Groups a connection UUID string with a list of filter UUID strings, and each property
    /// notifies through RaisePropertyChanged when assigned.
    /// </summary>
    public class AcceptConnectorSettings : SbrBase
    {
        private string connectionUuid;

        [DataMember]
        public string ConnectionUuid
        {
            get { return connectionUuid; }
            set
            {
                connectionUuid = value;
                RaisePropertyChanged("ConnectionUuid");
            }
        }

        /// <summary>
        /// The list is null until assigned, so a caller has to supply one before adding filters.
        /// </summary>
        private List<string> filterUuids;

        [DataMember]
        public List<string> FilterUuids
        {
            get { return filterUuids; }
            // Only replacing the whole list notifies, while Add or Remove on the existing list
            // changes FilterUuids without any RaisePropertyChanged call.
            set
            {
                filterUuids = value;
                RaisePropertyChanged("FilterUuids");
            }
        }
    }
}
