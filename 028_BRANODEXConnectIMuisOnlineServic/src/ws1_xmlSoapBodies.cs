namespace BRANODEX.Connect.IMuisOnline.Service {

    // Body types of the service messages that the client reads and writes and that no other file holds.

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class CreateVerkooporderPickbonResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool CreateVerkooporderPickbonResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class DeleteInkooporderRegelResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool DeleteInkooporderRegelResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class DeleteInkooporderResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool DeleteInkooporderResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class DeleteJournaalpostResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool DeleteJournaalpostResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class DeleteStamtabelRecordResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool DeleteStamtabelRecordResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class DeleteVerkoopContractRegelResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool DeleteVerkoopContractRegelResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class DeleteVerkoopContractResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool DeleteVerkoopContractResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class DeleteVerkooporderRegelResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool DeleteVerkooporderRegelResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class DeleteVerkooporderResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool DeleteVerkooporderResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class KeepSessionResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool KeepSessionResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class LogoutResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool LogoutResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class UpdateInkooporderRegelResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool UpdateInkooporderRegelResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class UpdateJournaalpostResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool UpdateJournaalpostResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class UpdateStamtabelRecordResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool UpdateStamtabelRecordResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class UpdateVerkoopContractRegelResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool UpdateVerkoopContractRegelResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class UpdateVerkooporderPickBonGepaktResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool UpdateVerkooporderPickBonGepaktResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class UpdateVerkooporderPickbonGereedResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool UpdateVerkooporderPickbonGereedResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class UpdateVerkooporderRegelResponseBody {

        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool UpdateVerkooporderRegelResult;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Foutmelding;

    }

}
