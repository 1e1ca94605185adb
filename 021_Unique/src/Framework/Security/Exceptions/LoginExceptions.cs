using System;

namespace Unique.Framework.Security.Exceptions
{
    /// <summary>No subscriber record has the user name given at login.</summary>
    public class AccountNotFoundException : ApplicationException
    {
        public AccountNotFoundException() : base("No account was found for this user name.") { }
    }

    /// <summary>The subscriber has no password yet and must have one set before logging in.</summary>
    public class PasswordResetRequiredException : ApplicationException
    {
        public PasswordResetRequiredException() : base("A password reset is required for this account.") { }
    }

    /// <summary>The password given does not match the account's password.</summary>
    public class LoginFailedException : ApplicationException
    {
        public LoginFailedException() : base("The user name or password is incorrect.") { }
    }

    /// <summary>Unofficial subscribers may not log in to the subscriber portal.</summary>
    public class UnofficialNotAllowedException : ApplicationException
    {
        public UnofficialNotAllowedException() : base("Unofficial accounts are not allowed to log in.") { }
    }

    /// <summary>The account has not been authorized.</summary>
    public class AccountNotAuthorizedException : ApplicationException
    {
        public AccountNotAuthorizedException() : base("This account has not been authorized.") { }
    }

    /// <summary>The account is disabled.</summary>
    public class AccountDisabled : ApplicationException
    {
        public AccountDisabled() : base("This account is disabled.") { }
    }
}
