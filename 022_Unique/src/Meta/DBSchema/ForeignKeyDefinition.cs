using System;
using System.Collections.Generic;
using System.Data;

namespace Unique.Meta.DBSchema
{
	/// <summary>
	/// Contains foreign key definition
	/// </summary>
	[Serializable]
	public class ForeignKeyDefinition
	{
		/// <summary>
		/// Default Constructor.
		/// </summary>
		public ForeignKeyDefinition()
		{
			// Both lists start empty rather than null, so NewSingle and GetIdentityKey can use
			// them without null checks.
			ParentFieldList = new List<string>();
			ChildFieldList = new List<string>();
		}
		/// <summary>
		/// Builds a new foreign key definition (a one to many relationship) on a single field.
		/// </summary>
		/// <param name="primarySchemaKey"></param>
		/// <param name="primaryRefField"></param>
		/// <param name="relatedSchemaKey"></param>
		/// <param name="relatedRefField"></param>
		/// <returns></returns>
		public static ForeignKeyDefinition NewSingle(string primarySchemaKey, string primaryRefField, string relatedSchemaKey, string relatedRefField)
		{
			var fk = new ForeignKeyDefinition();
			// The related table becomes the parent and the primary table becomes the child, so the
			// arguments map crosswise. NewSingle("A", "refB", "B", "GUID") gives parent B.GUID and
			// child A.refB.
			fk.ParentTableKey = relatedSchemaKey;
			fk.ParentFieldList.Add(relatedRefField);
			fk.ChildTableKey = primarySchemaKey;
			fk.ChildFieldList.Add(primaryRefField);
			return fk;
		}
		/// <summary>
		/// Convenience method for quickly defining a foreign key relationship to something's GUID.
		/// </summary>
		/// <param name="primarySchemaKey"></param>
		/// <param name="primaryRefField"></param>
		/// <param name="relatedSchemaKey"></param>
		/// <returns></returns>
		public static ForeignKeyDefinition NewToGUID(string primarySchemaKey, string primaryRefField, string relatedSchemaKey)
		{
			// Shorthand for a reference field that points at the related table's "GUID" column.
			return NewSingle(primarySchemaKey, primaryRefField, relatedSchemaKey, MetaStateItems.GUID);
		}

		/// <summary>
		/// Returns the SQL Constraint name
		/// </summary>
		public string ConstraintName { get; set; }
		/// <summary>
		/// Gets or sets the update rule
		/// </summary>
		public Rule UpdateRule { get; set; }
		/// <summary>
		/// Gets or sets the delete rule
		/// </summary>
		public Rule DeleteRule { get; set; }
		/// <summary>
		/// Gets or sets the primary(master) table
		/// </summary>
		public string ParentTableKey { get; set; }
		/// <summary>
		/// Gets or sets the foreign(child) table
		/// </summary>
		public string ChildTableKey { get; set; }
		/// <summary>
		/// Gets or sets the collection of Primary field keys that make up the parent primary key
		/// </summary>
		public List<string> ParentFieldList { get; set; }
		/// <summary>
		/// Gets or sets the collection of child field keys that make up the foreign key relationship
		/// </summary>
		public List<string> ChildFieldList { get; set; }
		/// <summary>
		/// Gets or sets if the constraint created is only on SQL level. There is no other relational concept that is included.
		/// When this is true, the meta data and model should not be affected by the foreign key constraint.
		/// </summary>
		public bool OneWayBinding { get; set; }
		/// <summary>
		/// Returns a FK definition identical except the parent and child tables are swapped
		/// </summary>
		/// <returns></returns>
		public ForeignKeyDefinition CreateReversed()
		{
			ForeignKeyDefinition newFK = new ForeignKeyDefinition();
			newFK.ParentTableKey = this.ChildTableKey;
			newFK.ChildTableKey = this.ParentTableKey;
			// The field lists are assigned by reference, not copied, so editing a list on the
			// reversed key also edits this key. OneWayBinding is not carried over and stays false.
			newFK.ParentFieldList = this.ChildFieldList;
			newFK.ChildFieldList = this.ParentFieldList;
			newFK.UpdateRule = this.UpdateRule;
			newFK.DeleteRule = this.DeleteRule;
			newFK.ConstraintName = this.ConstraintName;
			return newFK;
		}
		/// <summary>
		/// Returns a key that identifies this FK relationship by table and field keys
		/// </summary>
		/// <returns></returns>
		public string GetIdentityKey()
		{
			// Field order matters. Two keys with the same fields in a different order produce
			// different identity strings.
			var key = "Parent: " + ParentTableKey;
			foreach (var pf in ParentFieldList)
			{
				key += ", Field: " + pf;
			}
			key += " - Child: " + ChildTableKey;
			foreach (var cf in ChildFieldList)
			{
				key += ", Field: " + cf;
			}
			return key;
		}
		/// <summary>
		/// Returns a very short string version of this relationship
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			// Leaves out the fields, so two keys between the same tables print alike. Use
			// GetIdentityKey to tell them apart.
			return "Parent: " + ParentTableKey + ", Child: " + ChildTableKey;
		}
	}
}
