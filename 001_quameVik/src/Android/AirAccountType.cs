namespace quameVik.Android
{
  /// <summary>
  /// These are explicit numbers; a zero default is None.
  /// </summary>
  public enum AirAccountType
  {
    Premium = 1,
    Free = 2,
    Unlock = 3,
    AirDroidTeam = 4,
    None = 0,
    Basic = 5,
    PlanPremium = 6,
    PlanPremiumNew = 7
  }
}
