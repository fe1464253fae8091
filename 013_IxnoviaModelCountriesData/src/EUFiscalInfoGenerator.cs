/*
 * Builds an in-memory table of fiscal settings keyed by country code. Each private builder
 * assembles VAT rate periods, delivery thresholds and, in one case, VAT exceptions, then wraps
 * them in an EUFiscalInfo and appends it to the shared EUFiscalInfos list. The constructor runs
 * the public SetEUFiscalInfos, which creates a fresh list and calls the builders in a fixed order,
 * so the list holds the "EU" entry first and then the countries in call order. Every builder
 * receives the same lower and upper date bounds; the upper bound closes any period that has no
 * other end date. CreateJSONFile passes the finished list to JsonWriter, so it only writes what
 * the list holds when it is called.
 */
using System;
using System.Collections.Generic;

namespace Ixnovia.Model.Countries.Data
{
  /// <summary>
  /// The only state is the list; every rate, threshold and date is a literal inside a builder, so
  /// changing a figure means editing the matching builder and rebuilding the list.
  /// </summary>
  public class EUFiscalInfoGenerator
  {

    /// <summary>
    /// The public setter lets callers replace or null the list. SetEUFiscalInfos also swaps in a
    /// new instance instead of clearing the old one, so a reference taken earlier keeps its old
    /// entries after a rebuild.
    /// </summary>
    public List<EUFiscalInfo> EUFiscalInfos { get; set; }
    /// <summary>
    /// Fills the list eagerly. A new instance already holds 30 entries, one for each builder call
    /// in SetEUFiscalInfos, because every builder calls Add exactly once.
    /// </summary>
    public EUFiscalInfoGenerator()
    {
      SetEUFiscalInfos();
    }

    /// <summary>
    /// Public, so a caller can rebuild from scratch. Calling it twice still yields 30 entries, not
    /// 60, because the list is replaced before any builder runs.
    /// </summary>
    public void SetEUFiscalInfos()
    {
      // The list must exist before the builders run, because each one calls Add on it. On a fresh
      // instance without this line, the first Add would throw NullReferenceException.
      this.EUFiscalInfos = new List<EUFiscalInfo>();
      // Year 1, month 1, day 1 is the earliest value DateTime can hold, so no date can fall before
      // an entry that starts here.
      DateTime minDate = new DateTime(1, 1, 1);
      // Shared upper bound for every builder. Each period that uses it has no other end date in
      // this table, so changing it here moves the end of all of them at once.
      DateTime maxDate = new DateTime(2100, 12, 31);

      // Runs first, so index 0 of the list is the entry with code "EU" and an empty rate list.
      SetEUFiscalInfos(minDate, maxDate);
      // The country builders take the same two bounds and add one entry each. The calls are
      // independent of one another, so reordering them only changes positions in the list.
      SetEUFiscalInfosAT(minDate, maxDate);
      SetEUFiscalInfosBE(minDate, maxDate);
      SetEUFiscalInfosBG(minDate, maxDate);
      SetEUFiscalInfosCY(minDate, maxDate);
      SetEUFiscalInfosCZ(minDate, maxDate);
      SetEUFiscalInfosDK(minDate, maxDate);
      SetEUFiscalInfosDE(minDate, maxDate);
      SetEUFiscalInfosEE(minDate, maxDate);
      SetEUFiscalInfosES(minDate, maxDate);
      SetEUFiscalInfosFI(minDate, maxDate);
      SetEUFiscalInfosFR(minDate, maxDate);
      // GB and XI are called between FR and GR, so the list is not in alphabetical code order.
      // Anything that reads entries by position rather than by code sees this order.
      SetEUFiscalInfosGB(minDate, maxDate);
      SetEUFiscalInfosXI(minDate, maxDate);
      SetEUFiscalInfosGR(minDate, maxDate);
      SetEUFiscalInfosHR(minDate, maxDate);
      SetEUFiscalInfosHU(minDate, maxDate);
      SetEUFiscalInfosIE(minDate, maxDate);
      SetEUFiscalInfosIT(minDate, maxDate);
      SetEUFiscalInfosLT(minDate, maxDate);
      SetEUFiscalInfosLU(minDate, maxDate);
      SetEUFiscalInfosLV(minDate, maxDate);
      SetEUFiscalInfosMT(minDate, maxDate);
      SetEUFiscalInfosNL(minDate, maxDate);
      SetEUFiscalInfosPL(minDate, maxDate);
      SetEUFiscalInfosPT(minDate, maxDate);
      SetEUFiscalInfosRO(minDate, maxDate);
      SetEUFiscalInfosSE(minDate, maxDate);
      SetEUFiscalInfosSI(minDate, maxDate);
      SetEUFiscalInfosSK(minDate, maxDate);
    }

    /// <summary>
    /// Builds the entry for the code "EU". It has no VAT rates and one threshold of 10000 EUR that
    /// runs to maxDate.
    /// </summary>
    private void SetEUFiscalInfos(DateTime minDate, DateTime maxDate)
    {
      // Countries are held as a list because one entry can cover several codes (see the FR
      // builder); here it has just one.
      List<String> countries = new List<string>() { "EU" };
      // Left empty rather than null, so iterating this entry's rates yields zero items instead of
      // a null reference.
      List<VATRateInfo> vatRates = new List<VATRateInfo>();
      // Convert.ToDateTime(string) parses with the current thread culture, so these day.month.year
      // literals need a culture that reads them in that order, and a failed parse throws
      // FormatException while the list is being built. Every country threshold list except GB's
      // ends on the day before this threshold starts, so after that point this is the only
      // threshold in the table.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.07.2021"), maxDate, 10000, "EUR")
      };
      // Every builder except DE uses this five-argument overload; DE also passes VAT exceptions.
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "BE" with three rate types that share one start date and all run to maxDate. Any date
    /// from that start on therefore resolves to exactly one rate per type: Basic 21, Parking 12,
    /// Reduced 6.
    /// </summary>
    private void SetEUFiscalInfosBE(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "BE" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2000"), maxDate, 21),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.01.2000"), maxDate, 12),
         new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2000"), maxDate, 6),
      };
      // Holds a single threshold of 35000 EUR. After its end date this entry has no threshold of
      // its own, and only the "EU" entry still carries one.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      // The entry spans minDate to maxDate even though its rates start later. A date before the
      // first rate falls inside the entry but matches no rate.
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "BG". Reduced is split into two back-to-back periods, so a lookup must pick by date:
    /// the first period gives 7 and the second 9, while Basic stays 20 throughout.
    /// </summary>
    private void SetEUFiscalInfosBG(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "BG" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2007"), maxDate, 20),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.07.2007"), Convert.ToDateTime("31.03.2011"), 7),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.04.2011"), maxDate, 9)
      };
      // The figure 70000 is in BGN, not EUR. Each threshold stores its own currency code, so
      // comparing amounts needs a conversion first.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 70000, "BGN")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "DK" with a single rate type, Basic 25. Asking this entry for Reduced or Parking
    /// finds no VATRateInfo at all.
    /// </summary>
    private void SetEUFiscalInfosDK(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "DK" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.1992"), maxDate, 25),
      };
      // 280000 is stated in DKK, a different currency from most other builders.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 280000, "DKK")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "DE" from three consecutive pairs of Basic and Reduced: 19/7, then 16/5 for a short
    /// middle period, then 19/7 again up to maxDate. The periods touch without overlapping, so any
    /// date from the first start resolves to exactly one pair.
    /// </summary>
    private void SetEUFiscalInfosDE(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "DE" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2007"), Convert.ToDateTime("30.06.2020"), 19),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2007"), Convert.ToDateTime("30.06.2020"), 7),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2020"), Convert.ToDateTime("31.12.2020"), 16),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.07.2020"), Convert.ToDateTime("31.12.2020"), 5),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2021"), maxDate, 19),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2021"), maxDate, 7),
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 100000, "EUR")
      };
      // DE is the only builder that passes VAT exceptions. The one entry spans minDate to maxDate
      // and carries a code string and a name string, which the six-argument constructor receives.
      List<VATExceptionInfo> vatExceptions = new List<VATExceptionInfo>()
      {
        new VATExceptionInfo(minDate, maxDate, "27498", "Helgoland")
      };
      // Uses the overload that also takes the exception list; the other arguments match every
      // other builder.
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds, vatExceptions);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "EE". The entries are not grouped by type: Basic moves 20, then 22, then 24 across
    /// three periods, and Reduced stays 9. ReducedSecondParking has two separate periods, 14 and
    /// later 13, with a span between them that has no entry of that type.
    /// </summary>
    private void SetEUFiscalInfosEE(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "EE" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2009"), Convert.ToDateTime("31.12.2023"), 20),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.07.2009"), maxDate, 9),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecondParking, Convert.ToDateTime("01.01.2016"), Convert.ToDateTime("31.12.2019"), 14),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2024"), Convert.ToDateTime("30.06.2025"), 22),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecondParking, Convert.ToDateTime("01.01.2025"), maxDate, 13),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2025"), maxDate, 24),
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "FI". Basic goes 23, 24, 25.5 and Reduced goes 13, 14, 13.5, but their later periods
    /// end on different dates, so the two types change independently. The fractional rates need the
    /// m suffix because a double literal has no implicit conversion to decimal, while whole numbers
    /// like 24 convert from int on their own.
    /// </summary>
    private void SetEUFiscalInfosFI(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "FI" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2010"), Convert.ToDateTime("31.12.2012"), 23),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.07.2010"), Convert.ToDateTime("31.12.2012"), 13),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.07.2010"), Convert.ToDateTime("31.12.2012"), 9),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2013"), Convert.ToDateTime("31.08.2024"), 24),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2013"), Convert.ToDateTime("31.12.2025"), 14),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.01.2013"), maxDate, 10),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.09.2024"), maxDate, 25.5m),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2026"), maxDate, 13.5m),
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }
    /// <summary>
    /// Builds one entry whose country list has two codes, "FR" and "MC", so both codes share the
    /// same rates and thresholds.
    /// </summary>
    private void SetEUFiscalInfosFR(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "FR", "MC" };
      // Reduced starts later than the other types. For early dates this entry has Basic 19.6,
      // ReducedSecondParking 5.5 and ReducedSecond 2.1 but no Reduced rate. Reduced is 7 while
      // Basic is still 19.6, and from the period where Basic becomes 20, Reduced is 10.
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.04.2000"), Convert.ToDateTime("31.12.2013"), 19.6m),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecondParking, Convert.ToDateTime("01.04.2000"), maxDate, 5.5m),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.04.2000"), maxDate, 2.1m),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.04.2012"), Convert.ToDateTime("31.12.2013"), 7),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2014"), maxDate, 20),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2014"), maxDate, 10),

      };
      // Two thresholds in sequence, 100000 EUR and then 35000 EUR. The second one ends where the
      // "EU" threshold begins.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("31.12.2015"), 100000, "EUR"),
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2016"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "GR". ReducedSecond changes from 6.5 to 6 on a mid-month date, and Basic later
    /// changes from 23 to 24, so the periods of different types do not line up.
    /// </summary>
    private void SetEUFiscalInfosGR(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "GR" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("31.05.2016"), 23),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2011"), maxDate, 13),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("19.07.2015"), 6.5m),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("20.07.2015"), maxDate, 6),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.06.2016"), maxDate, 24),
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "IE". Basic appears four times, 21, 23, 21, 23, and each period ends the day before
    /// the next starts. Parking 13.5, Reduced 9 and ReducedSecondParking 4.8 each stay fixed from
    /// the first start date to maxDate.
    /// </summary>
    private void SetEUFiscalInfosIE(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "IE" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2011"), Convert.ToDateTime("31.12.2011"), 21),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.07.2011"), maxDate, 13.5m),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.07.2011"), maxDate, 9),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecondParking, Convert.ToDateTime("01.07.2011"), maxDate, 4.8m),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2012"), Convert.ToDateTime("31.08.2020"), 23),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.09.2020"), Convert.ToDateTime("28.02.2021"), 21),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.03.2021"), maxDate, 23),
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }
    /// <summary>
    /// Builds "IT". Basic moves 20, 21, 22 over three periods, Reduced 10 and ReducedSecond 4 stay
    /// fixed, and ReducedSecondParking 5 exists only from a later start.
    /// </summary>
    private void SetEUFiscalInfosIT(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "IT" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.10.1997"), Convert.ToDateTime("16.09.2011"), 20),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.10.1997"), maxDate, 10),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.10.1997"), maxDate, 4),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("17.09.2011"), Convert.ToDateTime("30.09.2013"), 21),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.10.2013"), maxDate, 22),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecondParking, Convert.ToDateTime("01.01.2016"), maxDate, 5),
      };
      // Two EUR thresholds, 100000 and then 35000. The first covers only a single year.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("31.12.2011"), 100000, "EUR"),
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2012"), Convert.ToDateTime("30.06.2021"), 35000, "EUR"),
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "HR". Reduced goes from 10 to 13, and ReducedSecond 5 starts while the first Reduced
    /// period is still running. For a date in that overlap the entry holds Basic 25, Reduced 10 and
    /// ReducedSecond 5.
    /// </summary>
    private void SetEUFiscalInfosHR(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "HR" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.03.2012"), maxDate, 25),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.03.2012"), Convert.ToDateTime("31.12.2013"), 10),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.01.2013"), maxDate, 5),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2014"), maxDate, 13),
      };
      // Stated in HRK, and it starts later than the thresholds of most other builders, so earlier
      // dates find no threshold for this code.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.07.2013"), Convert.ToDateTime("30.06.2021"), 270000, "HRK"),
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "LV". Basic changes from 22 to 21 while Reduced 12 stays, and ReducedSecondParking 5
    /// appears only in a later period.
    /// </summary>
    private void SetEUFiscalInfosLV(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "LV" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2012"), 22),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2011"), maxDate, 12),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2012"), maxDate, 21),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecondParking, Convert.ToDateTime("01.01.2019"), maxDate, 5)
      };
      // The threshold changes currency between its two periods: 24000 LVL and then 35000 EUR. The
      // currency must therefore be read from each threshold, not assumed per country.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("10.12.2014"), 24000, "LVL"),
        new DeliveryThresholdInfo(Convert.ToDateTime("11.12.2014"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "LT". Reduced 9 is replaced by 12 in the last period, while Basic 21 and
    /// ReducedSecond 5 run unchanged to maxDate.
    /// </summary>
    private void SetEUFiscalInfosLT(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "LT" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.09.2009"), maxDate, 21),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.09.2009"), Convert.ToDateTime("31.12.2025"), 9),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.09.2009"), maxDate, 5),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2026"), maxDate, 12),
      };
      // Another currency switch: 125000 LTL, then 35000 EUR from the next day.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("10.10.2016"), 125000, "LTL"),
        new DeliveryThresholdInfo(Convert.ToDateTime("11.10.2016"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "LU". Basic, Parking and Reduced change together through four periods: 15/12/6,
    /// 17/14/8, 16/13/7, then 17/14/8 again. ReducedSecond 3 spans all of them. For example, a date
    /// in the third period resolves to Basic 16.
    /// </summary>
    private void SetEUFiscalInfosLU(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "LU" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.1993"), Convert.ToDateTime("31.12.2014"), 15),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.01.1993"), Convert.ToDateTime("31.12.2014"), 12),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.1993"), Convert.ToDateTime("31.12.2014"), 6),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.01.1993"), maxDate, 3),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2015"), Convert.ToDateTime("31.12.2022"), 17),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.01.2015"), Convert.ToDateTime("31.12.2022"), 14),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2015"), Convert.ToDateTime("31.12.2022"), 8),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2023"), Convert.ToDateTime("31.12.2023"), 16),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.01.2023"), Convert.ToDateTime("31.12.2023"), 13),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2023"), Convert.ToDateTime("31.12.2023"), 7),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2024"), maxDate, 17),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.01.2024"), maxDate, 14),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2024"), maxDate, 8),
      };
      // A single threshold of 100000 EUR, higher than the 35000 EUR used by most builders.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 100000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "MT". Basic 18, Reduced 7 and ReducedSecondParking 5 run throughout, and Parking 12
    /// is added only in the last period. Before that, a request for Parking finds nothing.
    /// </summary>
    private void SetEUFiscalInfosMT(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "MT" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2011"), maxDate, 18),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2011"), maxDate, 7),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecondParking, Convert.ToDateTime("01.01.2011"), maxDate, 5),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.01.2024"), maxDate, 12)
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "NL". Basic (19 to 21) and Reduced (6 to 9) change on different dates, so there is a
    /// span where the old Reduced rate runs alongside the new Basic rate.
    /// </summary>
    private void SetEUFiscalInfosNL(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "NL" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2001"), Convert.ToDateTime("30.09.2012"), 19),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2001"), Convert.ToDateTime("31.12.2018"), 6),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.10.2012"), maxDate, 21),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2019"), maxDate, 9),
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 100000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "AT". Basic 20 and Reduced 10 stay fixed, while Parking changes from 12 to 13 partway
    /// through.
    /// </summary>
    private void SetEUFiscalInfosAT(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "AT" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.1995"), maxDate, 20),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.01.1995"), Convert.ToDateTime("30.04.2016"), 12),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.1995"), maxDate, 10),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.05.2016"), maxDate, 13),
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "PL" with three rates that never change. The threshold is 160000 in PLN.
    /// </summary>
    private void SetEUFiscalInfosPL(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "PL" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2011"), maxDate, 23),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2011"), maxDate, 8),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.01.2011"), maxDate, 5)
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 160000, "PLN")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "PT" with fixed Basic 23, Parking 13 and Reduced 6, all from the same start date to
    /// maxDate.
    /// </summary>
    private void SetEUFiscalInfosPT(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "PT" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2011"), maxDate, 23),
         new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.01.2011"), maxDate, 13),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2011"), maxDate, 6)
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "RO". Basic moves 24, 20, 19, 21. Parking 9 and ReducedSecond 5 end on the day before
    /// Reduced 11 and Basic 21 begin, so after that date the entry holds Basic and Reduced only.
    /// </summary>
    private void SetEUFiscalInfosRO(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "RO" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2010"), Convert.ToDateTime("31.12.2015"), 24),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.07.2010"), Convert.ToDateTime("31.07.2025"), 9),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.07.2010"), Convert.ToDateTime("31.07.2025"), 5),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2016"), Convert.ToDateTime("31.12.2016"), 20),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2017"), Convert.ToDateTime("31.07.2025"), 19),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.08.2025"), maxDate, 21),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.08.2025"), maxDate, 11),
      };
      // Stated in RON; like every figure here, it is not converted.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 118000, "RON")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "SE" with three fixed rates: Basic 25, Reduced 12, ReducedSecond 6.
    /// </summary>
    private void SetEUFiscalInfosSE(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "SE" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
            {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.1996"), maxDate, 25),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.1996"), maxDate, 12),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.01.1996"), maxDate, 6),
            };
      // 320000 in SEK, covering one period.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
            {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 320000, "SEK")
            };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "SK". Basic goes from 20 to 23 and Reduced from 10 to 19 on the same date, and
    /// ReducedSecondParking 5 exists only from that date on.
    /// </summary>
    private void SetEUFiscalInfosSK(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "SK" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("31.12.2024"), 20),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("31.12.2024"), 10),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2025"), maxDate, 23),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2025"), maxDate, 19),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecondParking, Convert.ToDateTime("01.01.2025"), maxDate, 5),
     };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "SI" from two Basic/Reduced pairs, 20/8.5 and then 22/9.5. The uppercase M suffix is
    /// the same decimal suffix as m.
    /// </summary>
    private void SetEUFiscalInfosSI(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "SI" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2002"), Convert.ToDateTime("30.06.2013"), 20),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2002"), Convert.ToDateTime("30.06.2013"), 8.5M),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2013"), maxDate, 22),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.07.2013"), maxDate, 9.5M),

      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "ES". Reduced and ReducedSecond have a short middle period at 5 and 0, then return to
    /// 10 and 4. The 0 is stored as a real VATRateInfo, so a date in that period finds a zero rate
    /// rather than no entry. Basic goes from 18 to 21.
    /// </summary>
    private void SetEUFiscalInfosES(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "ES" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2010"), Convert.ToDateTime("31.08.2012"), 18),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.07.2010"), Convert.ToDateTime("31.08.2012"), 8),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.07.2010"), Convert.ToDateTime("31.12.2022"), 4),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.09.2012"), maxDate, 21),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.09.2012"), Convert.ToDateTime("31.12.2022"), 10),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2023"), Convert.ToDateTime("30.06.2023"), 5),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.01.2023"), Convert.ToDateTime("30.06.2023"),0),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.07.2023"), maxDate, 10),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecond, Convert.ToDateTime("01.07.2023"), maxDate, 4),
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "CZ". Reduced moves 10, 14, 15, 12 across four periods, and ReducedSecondParking 10
    /// exists only in a bounded middle period.
    /// </summary>
    private void SetEUFiscalInfosCZ(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "CZ" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2010"), Convert.ToDateTime("31.12.2012"), 20),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2010"), Convert.ToDateTime("31.12.2011"), 10),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2012"), Convert.ToDateTime("31.12.2012"), 14),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2013"), maxDate, 21),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2013"), Convert.ToDateTime("31.12.2023"), 15),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecondParking, Convert.ToDateTime("01.01.2015"), Convert.ToDateTime("31.12.2023"), 10),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2024"), maxDate, 12),

      };
      // 1140000 in CZK, one of the larger whole-number thresholds in the table.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 1140000, "CZK")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "HU". Basic goes from 25 to 27, while Parking 18 and Reduced 5 run unchanged to
    /// maxDate.
    /// </summary>
    private void SetEUFiscalInfosHU(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "HU" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.07.2009"), Convert.ToDateTime("31.12.2011"), 25),
        new VATRateInfo(VATRateInfo.EUVATTypes.Parking, Convert.ToDateTime("01.07.2009"), maxDate, 18),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.07.2009"), maxDate, 5),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2012"), maxDate, 27)
      };
      // 8800000 in HUF, the largest threshold figure in this table.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 8800000, "HUF")
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "GB". Basic goes from 17.5 to 20 and Reduced stays 5. Its rates and threshold all end
    /// on the same fixed date instead of maxDate.
    /// </summary>
    private void SetEUFiscalInfosGB(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "GB" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2010"), Convert.ToDateTime("03.01.2011"), 17.5m),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2010"), Convert.ToDateTime("31.12.2020"), 5),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("04.01.2011"), Convert.ToDateTime("31.12.2020"), 20),
      };
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("31.12.2020"), 70000, "GBP"),
      };
      // The only builder that gives its entry a literal end date instead of maxDate, so the entry
      // itself closes where its rates close, and later dates fall outside it.
      var EUFiscalInfo = new EUFiscalInfo(minDate, Convert.ToDateTime("31.12.2020"), countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "XI". Its rates start on the day after the GB entry ends, so the two codes never
    /// share a period. Reduced is listed before Basic here, unlike in the other builders.
    /// </summary>
    private void SetEUFiscalInfosXI(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "XI" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.01.2021"), maxDate, 5),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.01.2021"), maxDate, 20),
      };
      // 70000 GBP for one short period that ends where the "EU" threshold begins.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2021"), Convert.ToDateTime("30.06.2021"), 70000, "GBP"),
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    /// <summary>
    /// Builds "CY". Basic moves 15, 17, 18, 19 over four periods. Reduced moves from 8 to 9 on the
    /// same day Basic becomes 19, and ReducedSecondParking 5 runs throughout.
    /// </summary>
    private void SetEUFiscalInfosCY(DateTime minDate, DateTime maxDate)
    {
      List<String> countries = new List<string>() { "CY" };
      List<VATRateInfo> vatRates = new List<VATRateInfo>()
      {
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.08.2005"), Convert.ToDateTime("29.02.2012"), 15),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("01.08.2005"), Convert.ToDateTime("12.01.2014"), 8),
        new VATRateInfo(VATRateInfo.EUVATTypes.ReducedSecondParking, Convert.ToDateTime("01.08.2005"), maxDate, 5),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("01.03.2012"), Convert.ToDateTime("13.01.2013"), 17),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("14.01.2013"), Convert.ToDateTime("12.01.2014"), 18),
        new VATRateInfo(VATRateInfo.EUVATTypes.Basic, Convert.ToDateTime("13.01.2014"), maxDate, 19),
        new VATRateInfo(VATRateInfo.EUVATTypes.Reduced, Convert.ToDateTime("13.01.2014"), maxDate, 9),
      };
      // One EUR threshold, shaped like most other builders.
      List<DeliveryThresholdInfo> deliveryThresholds = new List<DeliveryThresholdInfo>()
      {
        new DeliveryThresholdInfo(Convert.ToDateTime("01.01.2011"), Convert.ToDateTime("30.06.2021"), 35000, "EUR"),
      };
      var EUFiscalInfo = new EUFiscalInfo(minDate, maxDate, countries, vatRates, deliveryThresholds);
      this.EUFiscalInfos.Add(EUFiscalInfo);
    }

    #region "JSON"

    /// <summary>
    /// Writes the current list to fullFileName through JsonWriter&lt;EUFiscalInfo&gt;. It writes
    /// whatever EUFiscalInfos holds at call time, including a list a caller assigned or entries
    /// added after construction.
    /// </summary>
    public void CreateJSONFile(String fullFileName)
    {
      // These two strings are passed to the writer as release and update labels. They are fixed
      // literals and do not change when the data in the builders changes.
      var ProgramRelease = "16.12.2025";
      var UpdateVersion = "25.12.1.0";
      // A new writer is created for each call, so no writer state carries over between files.
      var JsonWriterClass = new JsonWriter<EUFiscalInfo>();
      JsonWriterClass.CreateJSONFile(fullFileName, ProgramRelease, UpdateVersion, EUFiscalInfos);
    }

    #endregion

  }
}
