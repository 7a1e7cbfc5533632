namespace quameVik.Android
{
  /// <summary>
  /// These are explicit numbers starting at 1, so a zero default matches no named account type.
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
