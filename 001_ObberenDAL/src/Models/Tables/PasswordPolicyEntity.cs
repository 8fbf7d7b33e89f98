/*
 * Holds one password policy row. GetPasswordPolicyEntities fills every property, and
 * AddUpdatePasswordPolicy sends all of them except DateAdded and DateUpdated, with Id sent only
 * when editing.
 */
using System;

namespace Obberen.DAL.Models.Tables
{
    public class PasswordPolicyEntity
    {
        public int Id { get; set; }
        public string PolicyName { get; set; }
        public int MinLength { get; set; }
        public int MaxLength { get; set; }
        public int NoOfUppercaseLetters { get; set; }
        public int NoOfDigits { get; set; }
        public int NoOfSpecialLetters { get; set; }
        public int PasswordAgeInterval { get; set; }
        public int SessionTimeOutInterval { get; set; }
        public bool IsInactive { get; set; }
        public bool IsApplied { get; set; }
        public DateTime DateAdded { get; set; }
        public DateTime DateUpdated { get; set; }
        public string ModifiedBy { get; set; }
        public bool IsSendEmailOnLogin { get; set; }
    }
}
