namespace BRANODEX.SBR
{
	public enum UitvragendePartij
	{
		/// <summary>
		/// Zero is the enum default, so unset values read as None.
		/// </summary>
		None = 0,
		KvK = 1,
		Banken = 2,
		Belastingdienst = 3,
		CBS = 4,
		Wonen = 5,
		Mkb = 6,
		Accountant = 7,
		// Namen waaronder andere delen dezelfde partij kennen.
		Kvk = KvK,
		BqSimplify = Banken,
		BBWonen = Wonen,
		Corporatie = Wonen,
		Omzetbelasting = Mkb
	}
}
