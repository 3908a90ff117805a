namespace BRANODEX.PaymentProviders
{
    public interface IPaymentProviderFactoryBuilder
    {
        IPaymentProviderFactoryBuilder AddPaymentProvider<TPaymentProviderClientFactory>() where TPaymentProviderClientFactory : class, IPaymentProviderClientFactory, new();

        IPaymentProviderFactory Build();
    }
}
