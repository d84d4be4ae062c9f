// Stand-in for FatturaElettronica.NET: FatturaElettronica.Validators, on FluentValidation.
// A plain set of FatturaPA 1.2 / SdI rules (error codes of the SdI where one applies).
using System;
using System.Linq;
using FluentValidation;
using FatturaElettronica.Common;
using FatturaElettronica.Ordinaria.FatturaElettronicaHeader.CedentePrestatore;
using FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi;
using Body = FatturaElettronica.Ordinaria.FatturaElettronicaBody.FatturaElettronicaBody;

namespace FatturaElettronica.Validators
{
    public class IdFiscaleIVAValidator : AbstractValidator<IdFiscaleIVA>
    {
        public IdFiscaleIVAValidator()
        {
            // Any two capital letters pass here, while FatturaElettronica.NET checks IdPaese
            // against its table of country codes.
            RuleFor(x => x.IdPaese).NotEmpty().Matches("^[A-Z]{2}$").WithMessage("IdPaese obbligatorio: codice nazione di 2 lettere maiuscole");
            RuleFor(x => x.IdCodice).NotEmpty().Length(1, 28).WithMessage("IdCodice obbligatorio (da 1 a 28 caratteri)");
        }
    }

    public class DenominazioneNomeCognomeValidator : AbstractValidator<DenominazioneNomeCognome>
    {
        public DenominazioneNomeCognomeValidator()
        {
            RuleFor(x => x.Denominazione)
                .Must((a, d) => !string.IsNullOrEmpty(d) ^ (!string.IsNullOrEmpty(a.Nome) && !string.IsNullOrEmpty(a.Cognome)))
                .WithMessage("Indicare Denominazione oppure Nome e Cognome (non entrambi)");
            RuleFor(x => x.Denominazione).MaximumLength(80);
            RuleFor(x => x.Nome).MaximumLength(60);
            RuleFor(x => x.Cognome).MaximumLength(60);
        }
    }

    public class DatiAnagraficiCedentePrestatoreValidator : AbstractValidator<DatiAnagraficiCedentePrestatore>
    {
        public DatiAnagraficiCedentePrestatoreValidator()
        {
            RuleFor(x => x.IdFiscaleIVA).NotNull().SetValidator(new IdFiscaleIVAValidator());
            RuleFor(x => x.Anagrafica).NotNull().SetValidator(new DenominazioneNomeCognomeValidator());
            RuleFor(x => x.RegimeFiscale).NotEmpty().Matches("^RF(0[1-9]|1[0-9])$").WithMessage("RegimeFiscale obbligatorio (RF01..RF19)");
        }
    }

    public class FatturaOrdinariaValidator : AbstractValidator<global::FatturaElettronica.Ordinaria.FatturaOrdinaria>
    {
        public FatturaOrdinariaValidator()
        {
            RuleFor(x => x.FatturaElettronicaHeader).NotNull();
            When(x => x.FatturaElettronicaHeader != null, () =>
            {
                RuleFor(x => x.FatturaElettronicaHeader.DatiTrasmissione.IdTrasmittente).SetValidator(new IdFiscaleIVAValidator());
                RuleFor(x => x.FatturaElettronicaHeader.DatiTrasmissione.ProgressivoInvio).NotEmpty().Length(1, 10);
                RuleFor(x => x.FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione).NotEmpty().Must(f => f == "FPA12" || f == "FPR12")
                    .WithMessage("FormatoTrasmissione deve essere FPA12 o FPR12");
                RuleFor(x => x.FatturaElettronicaHeader.DatiTrasmissione.CodiceDestinatario).NotEmpty()
                    .Must((f, c) => c != null && c.Length == (f.FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione == "FPA12" ? 6 : 7))
                    .WithMessage("CodiceDestinatario di 6 caratteri per FPA12, di 7 per FPR12").WithErrorCode("00427");
                RuleFor(x => x.FatturaElettronicaHeader.DatiTrasmissione.PECDestinatario)
                    .Empty().When(x => x.FatturaElettronicaHeader.DatiTrasmissione.CodiceDestinatario != "0000000")
                    .WithMessage("PECDestinatario ammesso solo con CodiceDestinatario 0000000").WithErrorCode("00426");
                RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici).SetValidator(new DatiAnagraficiCedentePrestatoreValidator());
                RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.Sede.Indirizzo).NotEmpty();
                RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.Sede.CAP).NotEmpty().Matches("^[0-9]{5}$");
                RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.Sede.Comune).NotEmpty();
                RuleFor(x => x.FatturaElettronicaHeader.CedentePrestatore.Sede.Nazione).NotEmpty();
                RuleFor(x => x.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici)
                    .Must(d => d != null && (!string.IsNullOrEmpty(d.CodiceFiscale) || (d.IdFiscaleIVA != null && !string.IsNullOrEmpty(d.IdFiscaleIVA.IdCodice))))
                    .WithMessage("Indicare IdFiscaleIVA o CodiceFiscale del cessionario/committente").WithErrorCode("00417");
                RuleFor(x => x.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica).SetValidator(new DenominazioneNomeCognomeValidator());
                RuleFor(x => x.FatturaElettronicaHeader.CessionarioCommittente.Sede.Indirizzo).NotEmpty();
                RuleFor(x => x.FatturaElettronicaHeader.CessionarioCommittente.Sede.CAP).NotEmpty().Matches("^[0-9]{5}$");
                RuleFor(x => x.FatturaElettronicaHeader.CessionarioCommittente.Sede.Comune).NotEmpty();
                RuleFor(x => x.FatturaElettronicaHeader.CessionarioCommittente.Sede.Nazione).NotEmpty();
            });
            RuleFor(x => x.FatturaElettronicaBody).NotEmpty().WithMessage("Almeno un FatturaElettronicaBody");
            RuleForEach(x => x.FatturaElettronicaBody).SetValidator(new FatturaElettronicaBodyValidator());
        }
    }

    public class FatturaElettronicaBodyValidator : AbstractValidator<Body>
    {
        public FatturaElettronicaBodyValidator()
        {
            // TD followed by any two digits passes here, while FatturaElettronica.NET checks
            // TipoDocumento against its table of document types.
            RuleFor(x => x.DatiGenerali.DatiGeneraliDocumento.TipoDocumento).NotEmpty().Matches("^TD[0-9]{2}$");
            RuleFor(x => x.DatiGenerali.DatiGeneraliDocumento.Divisa).NotEmpty();
            RuleFor(x => x.DatiGenerali.DatiGeneraliDocumento.Data).NotEqual(DateTime.MinValue).WithMessage("Data del documento obbligatoria");
            RuleFor(x => x.DatiGenerali.DatiGeneraliDocumento.Numero).NotEmpty().Matches("[0-9]").WithMessage("Numero del documento obbligatorio, con almeno una cifra").WithErrorCode("00425");
            RuleFor(x => x.DatiBeniServizi.DettaglioLinee).NotEmpty().WithMessage("Almeno una linea di dettaglio");
            RuleFor(x => x.DatiBeniServizi.DatiRiepilogo).NotEmpty().WithMessage("DatiRiepilogo obbligatorio");
            RuleForEach(x => x.DatiBeniServizi.DettaglioLinee).ChildRules(l =>
            {
                l.RuleFor(x => x.Descrizione).NotEmpty();
                // Only the presence or absence of Natura is checked here, while
                // FatturaElettronica.NET also checks the value against its table of Natura codes.
                l.RuleFor(x => x.Natura).NotEmpty().When(x => x.AliquotaIVA == 0).WithMessage("Natura obbligatoria con AliquotaIVA 0").WithErrorCode("00400");
                l.RuleFor(x => x.Natura).Empty().When(x => x.AliquotaIVA != 0).WithMessage("Natura non ammessa con AliquotaIVA diversa da 0").WithErrorCode("00401");
            });
            RuleForEach(x => x.DatiBeniServizi.DatiRiepilogo).ChildRules(r =>
            {
                r.RuleFor(x => x.Natura).NotEmpty().When(x => x.AliquotaIVA == 0).WithMessage("Natura obbligatoria con AliquotaIVA 0").WithErrorCode("00429");
                r.RuleFor(x => x.Natura).Empty().When(x => x.AliquotaIVA != 0).WithMessage("Natura non ammessa con AliquotaIVA diversa da 0").WithErrorCode("00430");
                r.RuleFor(x => x.Imposta).Must((x, i) => Math.Abs(i - Math.Round(x.ImponibileImporto * x.AliquotaIVA / 100m, 2, MidpointRounding.AwayFromZero)) <= 1m)
                    .WithMessage("Imposta non corrisponde a ImponibileImporto per AliquotaIVA (tolleranza 1 euro)").WithErrorCode("00421");
            });
            RuleFor(x => x.DatiBeniServizi)
                .Must(d => d.DettaglioLinee.All(l => d.DatiRiepilogo.Any(r => r.AliquotaIVA == l.AliquotaIVA)))
                .WithMessage("Manca DatiRiepilogo per un'AliquotaIVA delle linee").WithErrorCode("00419");
            RuleFor(x => x.DatiBeniServizi)
                .Must(d => d.DatiRiepilogo.GroupBy(r => r.AliquotaIVA).All(g =>
                    Math.Abs(g.Sum(r => r.ImponibileImporto)
                             - d.DettaglioLinee.Where(l => l.AliquotaIVA == g.Key).Sum(l => l.PrezzoTotale)) <= 1m))
                .WithMessage("ImponibileImporto non corrisponde alla somma dei PrezzoTotale delle linee (tolleranza 1 euro)").WithErrorCode("00422");
            RuleForEach(x => x.DatiPagamento).ChildRules(p =>
            {
                p.RuleFor(x => x.CondizioniPagamento).NotEmpty();
                p.RuleFor(x => x.DettaglioPagamento).NotEmpty();
                // MP followed by any two digits passes here, while FatturaElettronica.NET checks
                // ModalitaPagamento against its table of payment methods.
                p.RuleForEach(x => x.DettaglioPagamento).ChildRules(d => d.RuleFor(x => x.ModalitaPagamento).NotEmpty().Matches("^MP[0-9]{2}$"));
            });
        }
    }
}
