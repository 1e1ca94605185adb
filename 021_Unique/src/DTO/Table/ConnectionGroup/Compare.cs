/*
 * Checks whether two ConnectionGroup DTOBasic records hold equal values, field by field, and hands
 * out a typed query helper for that record type.
 */
using System;
using NotSupportedException = System.NotSupportedException;
using DateTime = System.DateTime;

namespace Unique.DTO.Table.ConnectionGroup
{
  public class Compare
  {
    /// <summary>
    /// Compares 28 properties in turn and returns false at the first difference, true only if all
    /// match. Neither argument is checked for null, and each comparison uses that property type's
    /// != operator. A property added to DTOBasic but not listed here is ignored by the match.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // GUID is checked first, so records with different identifiers leave after a single
      // comparison.
      if (first.GUID != second.GUID) return false;
      if (first.SiteGUID != second.SiteGUID) return false;
      if (first.ConnectionName != second.ConnectionName) return false;
      if (first.ConnectionTypeGUID != second.ConnectionTypeGUID) return false;
      if (first.Bandwidth != second.Bandwidth) return false;
      if (first.ConnectionMisc1 != second.ConnectionMisc1) return false;
      if (first.ConnectionMisc2 != second.ConnectionMisc2) return false;
      if (first.ConnectionMisc3 != second.ConnectionMisc3) return false;
      if (first.ConnectionMisc4 != second.ConnectionMisc4) return false;
      if (first.ConnectionMisc5 != second.ConnectionMisc5) return false;
      // The check order only affects how soon a mismatch returns; the result is the same for any
      // order.
      if (first.ConnectionDefinition != second.ConnectionDefinition) return false;
      if (first.PathDefinition != second.PathDefinition) return false;
      if (first.ConnectionMisc6 != second.ConnectionMisc6) return false;
      if (first.ConnectionMisc7 != second.ConnectionMisc7) return false;
      if (first.ConnectionMisc8 != second.ConnectionMisc8) return false;
      if (first.ConnectionMisc9 != second.ConnectionMisc9) return false;
      if (first.ConnectionMisc10 != second.ConnectionMisc10) return false;
      if (first.ConnectionMisc11 != second.ConnectionMisc11) return false;
      if (first.ConnectionMisc12 != second.ConnectionMisc12) return false;
      if (first.ConnectionMisc13 != second.ConnectionMisc13) return false;
      if (first.ConnectionMisc14 != second.ConnectionMisc14) return false;
      if (first.ConnectionMisc15 != second.ConnectionMisc15) return false;
      if (first.ConnectionMisc16 != second.ConnectionMisc16) return false;
      if (first.ConnectionMisc17 != second.ConnectionMisc17) return false;
      if (first.ConnectionMisc18 != second.ConnectionMisc18) return false;
      if (first.ConnectionMisc19 != second.ConnectionMisc19) return false;
      if (first.ConnectionMisc20 != second.ConnectionMisc20) return false;
      if (first.ConnectionGroupDescription != second.ConnectionGroupDescription) return false;
      return true;
    }
  }
  /// <summary>
  /// Adds a static GetHelper to the CommonTableQuery&lt;DTOBasic&gt; base.
  /// </summary>
  public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Builds a fresh InstanceTableQuery for DTOBasic with SchemaName on each call; nothing is
    /// cached or shared between callers.
    /// </summary>
    public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {

      return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();

    }
  }
}
