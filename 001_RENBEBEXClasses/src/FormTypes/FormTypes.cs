/*
 * Optional interfaces a form may implement to take part in display steps, reveal, redisplay,
 * caching and reuse, input panel changes and physician changes. A form can also implement one to
 * say whether closing must be confirmed.
 */
namespace RENBEBEX.Classes.FormTypes
{
    public interface IFormAfterDisplay
    {
        void AfterDisplay();
    }

    public interface IFormFullScreenEdit
    {
        void SIPEnabledChanged();
    }

    public interface IFormNeedsCloseConfirm
    {
        bool NeedsCloseConfirm();
    }

    public interface IFormPreDisplay
    {
        void PreDisplay();
    }

    public interface IFormReusable
    {
        void FormRedisplayed();
    }

    /// <summary>
    /// Implementing this also requires FormRedisplayed, which it inherits from IFormReusable.
    /// </summary>
    public interface IFormReusableFull : IFormReusable
    {
        void FormCached();
        void FormReused();
    }

    public interface IFormReveal
    {
        void FormReveal();
    }

    public interface IFormUsesCurrentPhysician
    {
        void CurrentPhysicianChanged();
    }
}
